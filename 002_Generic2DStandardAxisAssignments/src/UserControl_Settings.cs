using System.IO;
using System.Windows.Forms;
using System.Xml.Serialization;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    /// <summary>
    /// The settings panel that the engine shows for this plug-in; it holds the axis assignments
    /// that the plug-in's calculations read.
    /// </summary>
    public partial class UserControl_Settings : UserControl
    {
        public AxisAssignmentsPlugin.AxisAssignments _AxisAssignments;
        public int _AxisAssignmentNumber;

        public UserControl_Settings()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Reads a settings file, XML of AxisAssignments, into _AxisAssignments.
        /// </summary>
        public void LoadSavedSettings(string FilePath)
        {
            using (StreamReader Reader = new StreamReader(FilePath))
            {
                _AxisAssignments = (AxisAssignmentsPlugin.AxisAssignments)new XmlSerializer(typeof(AxisAssignmentsPlugin.AxisAssignments)).Deserialize(Reader);
            }
        }
    }
}
