using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Serialization;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    /// <summary>
    /// The settings panel that the engine shows for this plug-in; it holds the axis assignments
    /// that the plug-in's calculations read. The grid has one row per axis and slot, and one
    /// column per slot setting, named after the setting's part of the AxisAssignments field name.
    /// </summary>
    public partial class UserControl_Settings : UserControl
    {
        public AxisAssignmentsPlugin.AxisAssignments _AxisAssignments;
        public int _AxisAssignmentNumber;
        /// <summary>
        /// The settings file that GameStart checks; the plug-in sets it in GetSettingsWindow.
        /// </summary>
        public string _SettingsFilePath;

        public UserControl_Settings()
        {
            InitializeComponent();
            for (int Axis = 1; Axis <= 6; Axis++)
            {
                for (int Slot = 1; Slot <= 6; Slot++)
                {
                    grid_Slots.Rows.Add(Axis, Slot);
                }
            }
            ClearSettingsWindow();
            CheckSaveButton();
        }

        /// <summary>
        /// The AxisAssignments field of one slot's setting: DOF, DIR and PER are the slot's force,
        /// direction and percent, the others its filter settings.
        /// </summary>
        private static FieldInfo Slot_Field(int Axis, int Slot, string Setting)
        {
            if (Setting == "DOF" || Setting == "DIR" || Setting == "PER")
            {
                return typeof(AxisAssignmentsPlugin.AxisAssignments).GetField("_Axis" + Axis + Setting + Slot);
            }
            return typeof(AxisAssignmentsPlugin.AxisAssignments).GetField("_Axis" + Axis + "_DOF" + Slot + "_Filter_" + Setting);
        }

        private void Show_Settings(AxisAssignmentsPlugin.AxisAssignments Settings)
        {
            foreach (DataGridViewRow Row in grid_Slots.Rows)
            {
                for (int Column = 2; Column < grid_Slots.Columns.Count; Column++)
                {
                    object Value = Slot_Field((int)Row.Cells[0].Value, (int)Row.Cells[1].Value, grid_Slots.Columns[Column].Name).GetValue(Settings);
                    Row.Cells[Column].Value = Value ?? "";
                }
            }
        }

        /// <summary>
        /// Reads a settings file, XML of AxisAssignments, into _AxisAssignments and the controls.
        /// </summary>
        public void LoadSavedSettings(string FilePath)
        {
            using (StreamReader Reader = new StreamReader(FilePath))
            {
                _AxisAssignments = (AxisAssignmentsPlugin.AxisAssignments)new XmlSerializer(typeof(AxisAssignmentsPlugin.AxisAssignments)).Deserialize(Reader);
            }
            Show_Settings(_AxisAssignments);
            CheckSaveButton();
        }

        public void ClearSettingsWindow()
        {
            Show_Settings(new AxisAssignmentsPlugin.AxisAssignments());
        }

        public void LoadStrutureFromForm()
        {
            object Settings = new AxisAssignmentsPlugin.AxisAssignments();
            foreach (DataGridViewRow Row in grid_Slots.Rows)
            {
                for (int Column = 2; Column < grid_Slots.Columns.Count; Column++)
                {
                    FieldInfo Field = Slot_Field((int)Row.Cells[0].Value, (int)Row.Cells[1].Value, grid_Slots.Columns[Column].Name);
                    object Value = Row.Cells[Column].Value;
                    if (Value == null || Value is DBNull || (Field.FieldType != typeof(string) && Value.ToString() == ""))
                    {
                        Value = Field.FieldType == typeof(string) ? "" : Activator.CreateInstance(Field.FieldType);
                    }
                    Field.SetValue(Settings, Convert.ChangeType(Value, Field.FieldType));
                }
            }
            _AxisAssignments = (AxisAssignmentsPlugin.AxisAssignments)Settings;
        }

        /// <summary>
        /// Save is enabled only while at least one slot has a force.
        /// </summary>
        public void CheckSaveButton()
        {
            bool HasForce = false;
            foreach (DataGridViewRow Row in grid_Slots.Rows)
            {
                if ((Row.Cells["DOF"].Value ?? "").ToString() != "")
                {
                    HasForce = true;
                }
            }
            btn_Save.Enabled = HasForce;
        }

        private void Write_Settings(string FilePath)
        {
            LoadStrutureFromForm();
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath));
            using (StreamWriter Writer = new StreamWriter(FilePath))
            {
                new XmlSerializer(typeof(AxisAssignmentsPlugin.AxisAssignments)).Serialize(Writer, _AxisAssignments);
            }
        }

        /// <summary>
        /// A preset is a file named after the preset beside the settings file.
        /// </summary>
        private string Preset_FilePath(string Name)
        {
            return Path.Combine(Path.GetDirectoryName(_SettingsFilePath), Name + ".cfg");
        }

        public void SaveThisPreset(string Name)
        {
            Write_Settings(Preset_FilePath(Name));
        }

        public void Load_Preset(string Name)
        {
            if (File.Exists(Preset_FilePath(Name)))
            {
                LoadSavedSettings(Preset_FilePath(Name));
            }
        }

        private void btn_Save_Click(object sender, EventArgs e)
        {
            Write_Settings(_SettingsFilePath);
        }

        private void grid_Slots_CurrentCellDirtyStateChanged(object sender, EventArgs e)
        {
            grid_Slots.CommitEdit(DataGridViewDataErrorContexts.Commit);
        }

        private void grid_Slots_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            CheckSaveButton();
        }
    }
}
