namespace Generic2DStandard_AxisAssignmentsPlugin.My.Resources
{
    /// <summary>
    /// The images embedded in the plug-in. Backdrop_b_Set is a blank placeholder for the backdrop
    /// of axis assignment 2.
    /// </summary>
    internal static class Resources
    {
        internal static System.Drawing.Bitmap Backdrop_b_Set
        {
            get
            {
                return new System.Drawing.Bitmap(typeof(Resources).Assembly.GetManifestResourceStream("Generic2DStandard_AxisAssignmentsPlugin.My.Resources.Backdrop_b_Set.png"));
            }
        }
    }
}
