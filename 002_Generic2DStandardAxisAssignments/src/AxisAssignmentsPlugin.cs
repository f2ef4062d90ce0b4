/*
 * Holds the state of an axis-assignment plugin that implements IPlugin_AxisAssignments, built
 * around nine motion channels: roll, pitch, heave, yaw, sway, surge and three extras. For each of
 * six axes it keeps nine per-channel output doubles, six value slots, and for every channel a set
 * of filter settings with its own Cls_Filters object, alongside nine channel inputs and six axis
 * outputs. All of these fields are set when the plugin object is constructed. StartUp calls
 * Reset_OutputVars and may swap the settings control's backdrop image, GameStart hands off to
 * StartupSelected, and ShutDown only clears the calculation-running flag.
 */
using System;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        /// <summary>
        /// The folder path is built by plain string concatenation onto the per-user local
        /// application data folder, using backslash separators and ending in a backslash, so a file
        /// name can be appended directly without Path.Combine. The initializer runs once per plugin
        /// instance at construction, so a change to the environment after that does not reach this
        /// value.
        /// </summary>
        private string _SavePath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\\SimTools\\GameEngine\\";

        /// <summary>
        /// A private constant, so it can only be read inside this class, and a new value needs a
        /// rebuild.
        /// </summary>
        private const string _PluginAuthorsName = "plugin_author";
        /// <summary>
        /// A public const is copied into any assembly that reads it at compile time. Such callers
        /// keep the old text until they are rebuilt against a changed value.
        /// </summary>
        public const string _AxisAssignmentsName = "Generic 2D Standard";

        /// <summary>
        /// These two switches are compile-time constants, both true. Because they are const, their
        /// values cannot be changed while the plugin runs. A different setting means editing the
        /// source and recompiling.
        /// </summary>
        private const bool _Enable_AxisAssignments1 = true;
        private const bool _Enable_AxisAssignments2 = true;

        /// <summary>
        /// A millisecond count fixed at 1 as a constant, so it can only be changed by recompiling.
        /// </summary>
        private const int CalculateRateMS = 1;
        /// <summary>
        /// The flag starts false, and ShutDown writes false into it. No statement in this class
        /// sets it to true.
        /// </summary>
        private bool Output_Calulations_Running = false;

        /// <summary>
        /// The first of six blocks of nine doubles, one block per axis and one double per channel,
        /// in the same channel order every time. They have no initializer, so C# gives each of them
        /// 0.0 when the object is created.
        /// </summary>
        private double _OutputRoll_Axis1;
        private double _OutputPitch_Axis1;
        private double _OutputHeave_Axis1;
        private double _OutputYaw_Axis1;
        private double _OutputSway_Axis1;
        private double _OutputSurge_Axis1;
        private double _OutputExtra1_Axis1;
        private double _OutputExtra2_Axis1;
        private double _OutputExtra3_Axis1;

        /// <summary>
        /// The second axis's per-channel outputs, laid out in the same nine-channel order as the
        /// first block.
        /// </summary>
        private double _OutputRoll_Axis2;
        private double _OutputPitch_Axis2;
        private double _OutputHeave_Axis2;
        private double _OutputYaw_Axis2;
        private double _OutputSway_Axis2;
        private double _OutputSurge_Axis2;
        private double _OutputExtra1_Axis2;
        private double _OutputExtra2_Axis2;
        private double _OutputExtra3_Axis2;

        /// <summary>
        /// The third axis's block. It is named and ordered exactly like the others, so code that
        /// indexes by axis number can treat all six blocks alike.
        /// </summary>
        private double _OutputRoll_Axis3;
        private double _OutputPitch_Axis3;
        private double _OutputHeave_Axis3;
        private double _OutputYaw_Axis3;
        private double _OutputSway_Axis3;
        private double _OutputSurge_Axis3;
        private double _OutputExtra1_Axis3;
        private double _OutputExtra2_Axis3;
        private double _OutputExtra3_Axis3;

        /// <summary>
        /// The fourth axis's nine per-channel doubles, each starting at 0.0 by default.
        /// </summary>
        private double _OutputRoll_Axis4;
        private double _OutputPitch_Axis4;
        private double _OutputHeave_Axis4;
        private double _OutputYaw_Axis4;
        private double _OutputSway_Axis4;
        private double _OutputSurge_Axis4;
        private double _OutputExtra1_Axis4;
        private double _OutputExtra2_Axis4;
        private double _OutputExtra3_Axis4;

        /// <summary>
        /// The fifth axis's nine per-channel doubles, in the same layout as the blocks above.
        /// </summary>
        private double _OutputRoll_Axis5;
        private double _OutputPitch_Axis5;
        private double _OutputHeave_Axis5;
        private double _OutputYaw_Axis5;
        private double _OutputSway_Axis5;
        private double _OutputSurge_Axis5;
        private double _OutputExtra1_Axis5;
        private double _OutputExtra2_Axis5;
        private double _OutputExtra3_Axis5;

        /// <summary>
        /// The sixth and last axis block. Across the six blocks there are 54 of these fields, that
        /// is 9 channels times 6 axes.
        /// </summary>
        private double _OutputRoll_Axis6;
        private double _OutputPitch_Axis6;
        private double _OutputHeave_Axis6;
        private double _OutputYaw_Axis6;
        private double _OutputSway_Axis6;
        private double _OutputSurge_Axis6;
        private double _OutputExtra1_Axis6;
        private double _OutputExtra2_Axis6;
        private double _OutputExtra3_Axis6;

        /// <summary>
        /// Six value slots per axis, numbered 1 to 6, giving 36 fields across all six axes. The
        /// explicit "= 0" matches the default a double field would get anyway, so removing it would
        /// not change the starting value.
        /// </summary>
        private double Axis1_Value1_Out = 0;
        private double Axis1_Value2_Out = 0;
        private double Axis1_Value3_Out = 0;
        private double Axis1_Value4_Out = 0;
        private double Axis1_Value5_Out = 0;
        private double Axis1_Value6_Out = 0;

        /// <summary>
        /// The second axis's six value slots, named and initialised like the first.
        /// </summary>
        private double Axis2_Value1_Out = 0;
        private double Axis2_Value2_Out = 0;
        private double Axis2_Value3_Out = 0;
        private double Axis2_Value4_Out = 0;
        private double Axis2_Value5_Out = 0;
        private double Axis2_Value6_Out = 0;

        /// <summary>
        /// The third axis's six value slots.
        /// </summary>
        private double Axis3_Value1_Out = 0;
        private double Axis3_Value2_Out = 0;
        private double Axis3_Value3_Out = 0;
        private double Axis3_Value4_Out = 0;
        private double Axis3_Value5_Out = 0;
        private double Axis3_Value6_Out = 0;

        /// <summary>
        /// The fourth axis's six value slots.
        /// </summary>
        private double Axis4_Value1_Out = 0;
        private double Axis4_Value2_Out = 0;
        private double Axis4_Value3_Out = 0;
        private double Axis4_Value4_Out = 0;
        private double Axis4_Value5_Out = 0;
        private double Axis4_Value6_Out = 0;

        /// <summary>
        /// The fifth axis's six value slots.
        /// </summary>
        private double Axis5_Value1_Out = 0;
        private double Axis5_Value2_Out = 0;
        private double Axis5_Value3_Out = 0;
        private double Axis5_Value4_Out = 0;
        private double Axis5_Value5_Out = 0;
        private double Axis5_Value6_Out = 0;

        /// <summary>
        /// The sixth axis's six value slots, the last of the 36.
        /// </summary>
        private double Axis6_Value1_Out = 0;
        private double Axis6_Value2_Out = 0;
        private double Axis6_Value3_Out = 0;
        private double Axis6_Value4_Out = 0;
        private double Axis6_Value5_Out = 0;
        private double Axis6_Value6_Out = 0;

        /// <summary>
        /// Every channel/axis pair gets the same seven fields: an output double, then the filter
        /// settings, then a filter object. Washout gain is the only setting declared as a double;
        /// dead zone, smoothing, washout return and traction loss are ints. An int setting
        /// therefore holds only whole numbers, so a fractional value must be rounded or truncated
        /// before it is stored. None of these settings has an initializer, so each starts at 0 or
        /// 0.0.
        /// </summary>
        private double Roll_Output_Axis1;
        private int Roll_Filter_DeadZone_Axis1;
        private double Roll_Filter_WashoutGain_Axis1;
        private int Roll_Filter_Smoothing_Axis1;
        private int Roll_Filter_WashoutReturn_Axis1;
        private int Roll_Filter_TractionLoss_Axis1;
        /// <summary>
        /// A new Cls_Filters is created for each channel on each axis as part of the plugin's own
        /// construction. That makes 54 filter objects per plugin, and no two channel/axis pairs
        /// share one. Each object exists before StartUp is called.
        /// </summary>
        private Cls_Filters Roll_Filters_Axis1 = new Cls_Filters();

        /// <summary>
        /// Roll settings for axis 2. They have their own filter object, separate from axis 1's, so
        /// tuning one axis does not touch the others.
        /// </summary>
        private double Roll_Output_Axis2;
        private int Roll_Filter_DeadZone_Axis2;
        private double Roll_Filter_WashoutGain_Axis2;
        private int Roll_Filter_Smoothing_Axis2;
        private int Roll_Filter_WashoutReturn_Axis2;
        private int Roll_Filter_TractionLoss_Axis2;
        private Cls_Filters Roll_Filters_Axis2 = new Cls_Filters();

        /// <summary>
        /// Roll settings and filter object for axis 3.
        /// </summary>
        private double Roll_Output_Axis3;
        private int Roll_Filter_DeadZone_Axis3;
        private double Roll_Filter_WashoutGain_Axis3;
        private int Roll_Filter_Smoothing_Axis3;
        private int Roll_Filter_WashoutReturn_Axis3;
        private int Roll_Filter_TractionLoss_Axis3;
        private Cls_Filters Roll_Filters_Axis3 = new Cls_Filters();

        /// <summary>
        /// Roll settings and filter object for axis 4.
        /// </summary>
        private double Roll_Output_Axis4;
        private int Roll_Filter_DeadZone_Axis4;
        private double Roll_Filter_WashoutGain_Axis4;
        private int Roll_Filter_Smoothing_Axis4;
        private int Roll_Filter_WashoutReturn_Axis4;
        private int Roll_Filter_TractionLoss_Axis4;
        private Cls_Filters Roll_Filters_Axis4 = new Cls_Filters();

        /// <summary>
        /// Roll settings and filter object for axis 5.
        /// </summary>
        private double Roll_Output_Axis5;
        private int Roll_Filter_DeadZone_Axis5;
        private double Roll_Filter_WashoutGain_Axis5;
        private int Roll_Filter_Smoothing_Axis5;
        private int Roll_Filter_WashoutReturn_Axis5;
        private int Roll_Filter_TractionLoss_Axis5;
        private Cls_Filters Roll_Filters_Axis5 = new Cls_Filters();

        /// <summary>
        /// Roll settings and filter object for axis 6, which closes the roll channel's six groups.
        /// </summary>
        private double Roll_Output_Axis6;
        private int Roll_Filter_DeadZone_Axis6;
        private double Roll_Filter_WashoutGain_Axis6;
        private int Roll_Filter_Smoothing_Axis6;
        private int Roll_Filter_WashoutReturn_Axis6;
        private int Roll_Filter_TractionLoss_Axis6;
        private Cls_Filters Roll_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The pitch channel repeats roll's seven-field pattern for each of the six axes. The types
        /// match too: a double gain, int dead zone, smoothing, washout return and traction loss,
        /// and an eagerly created Cls_Filters.
        /// </summary>
        private double Pitch_Output_Axis1;
        private int Pitch_Filter_DeadZone_Axis1;
        private double Pitch_Filter_WashoutGain_Axis1;
        private int Pitch_Filter_Smoothing_Axis1;
        private int Pitch_Filter_WashoutReturn_Axis1;
        private int Pitch_Filter_TractionLoss_Axis1;
        private Cls_Filters Pitch_Filters_Axis1 = new Cls_Filters();

        private double Pitch_Output_Axis2;
        private int Pitch_Filter_DeadZone_Axis2;
        private double Pitch_Filter_WashoutGain_Axis2;
        private int Pitch_Filter_Smoothing_Axis2;
        private int Pitch_Filter_WashoutReturn_Axis2;
        private int Pitch_Filter_TractionLoss_Axis2;
        private Cls_Filters Pitch_Filters_Axis2 = new Cls_Filters();

        private double Pitch_Output_Axis3;
        private int Pitch_Filter_DeadZone_Axis3;
        private double Pitch_Filter_WashoutGain_Axis3;
        private int Pitch_Filter_Smoothing_Axis3;
        private int Pitch_Filter_WashoutReturn_Axis3;
        private int Pitch_Filter_TractionLoss_Axis3;
        private Cls_Filters Pitch_Filters_Axis3 = new Cls_Filters();

        private double Pitch_Output_Axis4;
        private int Pitch_Filter_DeadZone_Axis4;
        private double Pitch_Filter_WashoutGain_Axis4;
        private int Pitch_Filter_Smoothing_Axis4;
        private int Pitch_Filter_WashoutReturn_Axis4;
        private int Pitch_Filter_TractionLoss_Axis4;
        private Cls_Filters Pitch_Filters_Axis4 = new Cls_Filters();

        private double Pitch_Output_Axis5;
        private int Pitch_Filter_DeadZone_Axis5;
        private double Pitch_Filter_WashoutGain_Axis5;
        private int Pitch_Filter_Smoothing_Axis5;
        private int Pitch_Filter_WashoutReturn_Axis5;
        private int Pitch_Filter_TractionLoss_Axis5;
        private Cls_Filters Pitch_Filters_Axis5 = new Cls_Filters();

        private double Pitch_Output_Axis6;
        private int Pitch_Filter_DeadZone_Axis6;
        private double Pitch_Filter_WashoutGain_Axis6;
        private int Pitch_Filter_Smoothing_Axis6;
        private int Pitch_Filter_WashoutReturn_Axis6;
        private int Pitch_Filter_TractionLoss_Axis6;
        private Cls_Filters Pitch_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The heave channel's six per-axis groups. They use the same field order and types as roll
        /// and pitch, each with its own filter object.
        /// </summary>
        private double Heave_Output_Axis1;
        private int Heave_Filter_DeadZone_Axis1;
        private double Heave_Filter_WashoutGain_Axis1;
        private int Heave_Filter_Smoothing_Axis1;
        private int Heave_Filter_WashoutReturn_Axis1;
        private int Heave_Filter_TractionLoss_Axis1;
        private Cls_Filters Heave_Filters_Axis1 = new Cls_Filters();

        private double Heave_Output_Axis2;
        private int Heave_Filter_DeadZone_Axis2;
        private double Heave_Filter_WashoutGain_Axis2;
        private int Heave_Filter_Smoothing_Axis2;
        private int Heave_Filter_WashoutReturn_Axis2;
        private int Heave_Filter_TractionLoss_Axis2;
        private Cls_Filters Heave_Filters_Axis2 = new Cls_Filters();

        private double Heave_Output_Axis3;
        private int Heave_Filter_DeadZone_Axis3;
        private double Heave_Filter_WashoutGain_Axis3;
        private int Heave_Filter_Smoothing_Axis3;
        private int Heave_Filter_WashoutReturn_Axis3;
        private int Heave_Filter_TractionLoss_Axis3;
        private Cls_Filters Heave_Filters_Axis3 = new Cls_Filters();

        private double Heave_Output_Axis4;
        private int Heave_Filter_DeadZone_Axis4;
        private double Heave_Filter_WashoutGain_Axis4;
        private int Heave_Filter_Smoothing_Axis4;
        private int Heave_Filter_WashoutReturn_Axis4;
        private int Heave_Filter_TractionLoss_Axis4;
        private Cls_Filters Heave_Filters_Axis4 = new Cls_Filters();

        private double Heave_Output_Axis5;
        private int Heave_Filter_DeadZone_Axis5;
        private double Heave_Filter_WashoutGain_Axis5;
        private int Heave_Filter_Smoothing_Axis5;
        private int Heave_Filter_WashoutReturn_Axis5;
        private int Heave_Filter_TractionLoss_Axis5;
        private Cls_Filters Heave_Filters_Axis5 = new Cls_Filters();

        private double Heave_Output_Axis6;
        private int Heave_Filter_DeadZone_Axis6;
        private double Heave_Filter_WashoutGain_Axis6;
        private int Heave_Filter_Smoothing_Axis6;
        private int Heave_Filter_WashoutReturn_Axis6;
        private int Heave_Filter_TractionLoss_Axis6;
        private Cls_Filters Heave_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The yaw channel's six per-axis groups, following the same pattern.
        /// </summary>
        private double Yaw_Output_Axis1;
        private int Yaw_Filter_DeadZone_Axis1;
        private double Yaw_Filter_WashoutGain_Axis1;
        private int Yaw_Filter_Smoothing_Axis1;
        private int Yaw_Filter_WashoutReturn_Axis1;
        private int Yaw_Filter_TractionLoss_Axis1;
        private Cls_Filters Yaw_Filters_Axis1 = new Cls_Filters();

        private double Yaw_Output_Axis2;
        private int Yaw_Filter_DeadZone_Axis2;
        private double Yaw_Filter_WashoutGain_Axis2;
        private int Yaw_Filter_Smoothing_Axis2;
        private int Yaw_Filter_WashoutReturn_Axis2;
        private int Yaw_Filter_TractionLoss_Axis2;
        private Cls_Filters Yaw_Filters_Axis2 = new Cls_Filters();

        private double Yaw_Output_Axis3;
        private int Yaw_Filter_DeadZone_Axis3;
        private double Yaw_Filter_WashoutGain_Axis3;
        private int Yaw_Filter_Smoothing_Axis3;
        private int Yaw_Filter_WashoutReturn_Axis3;
        private int Yaw_Filter_TractionLoss_Axis3;
        private Cls_Filters Yaw_Filters_Axis3 = new Cls_Filters();

        private double Yaw_Output_Axis4;
        private int Yaw_Filter_DeadZone_Axis4;
        private double Yaw_Filter_WashoutGain_Axis4;
        private int Yaw_Filter_Smoothing_Axis4;
        private int Yaw_Filter_WashoutReturn_Axis4;
        private int Yaw_Filter_TractionLoss_Axis4;
        private Cls_Filters Yaw_Filters_Axis4 = new Cls_Filters();

        private double Yaw_Output_Axis5;
        private int Yaw_Filter_DeadZone_Axis5;
        private double Yaw_Filter_WashoutGain_Axis5;
        private int Yaw_Filter_Smoothing_Axis5;
        private int Yaw_Filter_WashoutReturn_Axis5;
        private int Yaw_Filter_TractionLoss_Axis5;
        private Cls_Filters Yaw_Filters_Axis5 = new Cls_Filters();

        private double Yaw_Output_Axis6;
        private int Yaw_Filter_DeadZone_Axis6;
        private double Yaw_Filter_WashoutGain_Axis6;
        private int Yaw_Filter_Smoothing_Axis6;
        private int Yaw_Filter_WashoutReturn_Axis6;
        private int Yaw_Filter_TractionLoss_Axis6;
        private Cls_Filters Yaw_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The sway channel's six per-axis groups, each with a separate Cls_Filters instance.
        /// </summary>
        private double Sway_Output_Axis1;
        private int Sway_Filter_DeadZone_Axis1;
        private double Sway_Filter_WashoutGain_Axis1;
        private int Sway_Filter_Smoothing_Axis1;
        private int Sway_Filter_WashoutReturn_Axis1;
        private int Sway_Filter_TractionLoss_Axis1;
        private Cls_Filters Sway_Filters_Axis1 = new Cls_Filters();

        private double Sway_Output_Axis2;
        private int Sway_Filter_DeadZone_Axis2;
        private double Sway_Filter_WashoutGain_Axis2;
        private int Sway_Filter_Smoothing_Axis2;
        private int Sway_Filter_WashoutReturn_Axis2;
        private int Sway_Filter_TractionLoss_Axis2;
        private Cls_Filters Sway_Filters_Axis2 = new Cls_Filters();

        private double Sway_Output_Axis3;
        private int Sway_Filter_DeadZone_Axis3;
        private double Sway_Filter_WashoutGain_Axis3;
        private int Sway_Filter_Smoothing_Axis3;
        private int Sway_Filter_WashoutReturn_Axis3;
        private int Sway_Filter_TractionLoss_Axis3;
        private Cls_Filters Sway_Filters_Axis3 = new Cls_Filters();

        private double Sway_Output_Axis4;
        private int Sway_Filter_DeadZone_Axis4;
        private double Sway_Filter_WashoutGain_Axis4;
        private int Sway_Filter_Smoothing_Axis4;
        private int Sway_Filter_WashoutReturn_Axis4;
        private int Sway_Filter_TractionLoss_Axis4;
        private Cls_Filters Sway_Filters_Axis4 = new Cls_Filters();

        private double Sway_Output_Axis5;
        private int Sway_Filter_DeadZone_Axis5;
        private double Sway_Filter_WashoutGain_Axis5;
        private int Sway_Filter_Smoothing_Axis5;
        private int Sway_Filter_WashoutReturn_Axis5;
        private int Sway_Filter_TractionLoss_Axis5;
        private Cls_Filters Sway_Filters_Axis5 = new Cls_Filters();

        private double Sway_Output_Axis6;
        private int Sway_Filter_DeadZone_Axis6;
        private double Sway_Filter_WashoutGain_Axis6;
        private int Sway_Filter_Smoothing_Axis6;
        private int Sway_Filter_WashoutReturn_Axis6;
        private int Sway_Filter_TractionLoss_Axis6;
        private Cls_Filters Sway_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The surge channel's six per-axis groups. Surge is the last of the six named motion
        /// channels.
        /// </summary>
        private double Surge_Output_Axis1;
        private int Surge_Filter_DeadZone_Axis1;
        private double Surge_Filter_WashoutGain_Axis1;
        private int Surge_Filter_Smoothing_Axis1;
        private int Surge_Filter_WashoutReturn_Axis1;
        private int Surge_Filter_TractionLoss_Axis1;
        private Cls_Filters Surge_Filters_Axis1 = new Cls_Filters();

        private double Surge_Output_Axis2;
        private int Surge_Filter_DeadZone_Axis2;
        private double Surge_Filter_WashoutGain_Axis2;
        private int Surge_Filter_Smoothing_Axis2;
        private int Surge_Filter_WashoutReturn_Axis2;
        private int Surge_Filter_TractionLoss_Axis2;
        private Cls_Filters Surge_Filters_Axis2 = new Cls_Filters();

        private double Surge_Output_Axis3;
        private int Surge_Filter_DeadZone_Axis3;
        private double Surge_Filter_WashoutGain_Axis3;
        private int Surge_Filter_Smoothing_Axis3;
        private int Surge_Filter_WashoutReturn_Axis3;
        private int Surge_Filter_TractionLoss_Axis3;
        private Cls_Filters Surge_Filters_Axis3 = new Cls_Filters();

        private double Surge_Output_Axis4;
        private int Surge_Filter_DeadZone_Axis4;
        private double Surge_Filter_WashoutGain_Axis4;
        private int Surge_Filter_Smoothing_Axis4;
        private int Surge_Filter_WashoutReturn_Axis4;
        private int Surge_Filter_TractionLoss_Axis4;
        private Cls_Filters Surge_Filters_Axis4 = new Cls_Filters();

        private double Surge_Output_Axis5;
        private int Surge_Filter_DeadZone_Axis5;
        private double Surge_Filter_WashoutGain_Axis5;
        private int Surge_Filter_Smoothing_Axis5;
        private int Surge_Filter_WashoutReturn_Axis5;
        private int Surge_Filter_TractionLoss_Axis5;
        private Cls_Filters Surge_Filters_Axis5 = new Cls_Filters();

        private double Surge_Output_Axis6;
        private int Surge_Filter_DeadZone_Axis6;
        private double Surge_Filter_WashoutGain_Axis6;
        private int Surge_Filter_Smoothing_Axis6;
        private int Surge_Filter_WashoutReturn_Axis6;
        private int Surge_Filter_TractionLoss_Axis6;
        private Cls_Filters Surge_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The first extra channel's six per-axis groups. They are declared exactly like the motion
        /// channels, so an extra channel can be set up and filtered the same way.
        /// </summary>
        private double Extra1_Output_Axis1;
        private int Extra1_Filter_DeadZone_Axis1;
        private double Extra1_Filter_WashoutGain_Axis1;
        private int Extra1_Filter_Smoothing_Axis1;
        private int Extra1_Filter_WashoutReturn_Axis1;
        private int Extra1_Filter_TractionLoss_Axis1;
        private Cls_Filters Extra1_Filters_Axis1 = new Cls_Filters();

        private double Extra1_Output_Axis2;
        private int Extra1_Filter_DeadZone_Axis2;
        private double Extra1_Filter_WashoutGain_Axis2;
        private int Extra1_Filter_Smoothing_Axis2;
        private int Extra1_Filter_WashoutReturn_Axis2;
        private int Extra1_Filter_TractionLoss_Axis2;
        private Cls_Filters Extra1_Filters_Axis2 = new Cls_Filters();

        private double Extra1_Output_Axis3;
        private int Extra1_Filter_DeadZone_Axis3;
        private double Extra1_Filter_WashoutGain_Axis3;
        private int Extra1_Filter_Smoothing_Axis3;
        private int Extra1_Filter_WashoutReturn_Axis3;
        private int Extra1_Filter_TractionLoss_Axis3;
        private Cls_Filters Extra1_Filters_Axis3 = new Cls_Filters();

        private double Extra1_Output_Axis4;
        private int Extra1_Filter_DeadZone_Axis4;
        private double Extra1_Filter_WashoutGain_Axis4;
        private int Extra1_Filter_Smoothing_Axis4;
        private int Extra1_Filter_WashoutReturn_Axis4;
        private int Extra1_Filter_TractionLoss_Axis4;
        private Cls_Filters Extra1_Filters_Axis4 = new Cls_Filters();

        private double Extra1_Output_Axis5;
        private int Extra1_Filter_DeadZone_Axis5;
        private double Extra1_Filter_WashoutGain_Axis5;
        private int Extra1_Filter_Smoothing_Axis5;
        private int Extra1_Filter_WashoutReturn_Axis5;
        private int Extra1_Filter_TractionLoss_Axis5;
        private Cls_Filters Extra1_Filters_Axis5 = new Cls_Filters();

        private double Extra1_Output_Axis6;
        private int Extra1_Filter_DeadZone_Axis6;
        private double Extra1_Filter_WashoutGain_Axis6;
        private int Extra1_Filter_Smoothing_Axis6;
        private int Extra1_Filter_WashoutReturn_Axis6;
        private int Extra1_Filter_TractionLoss_Axis6;
        private Cls_Filters Extra1_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The second extra channel's six per-axis groups.
        /// </summary>
        private double Extra2_Output_Axis1;
        private int Extra2_Filter_DeadZone_Axis1;
        private double Extra2_Filter_WashoutGain_Axis1;
        private int Extra2_Filter_Smoothing_Axis1;
        private int Extra2_Filter_WashoutReturn_Axis1;
        private int Extra2_Filter_TractionLoss_Axis1;
        private Cls_Filters Extra2_Filters_Axis1 = new Cls_Filters();

        private double Extra2_Output_Axis2;
        private int Extra2_Filter_DeadZone_Axis2;
        private double Extra2_Filter_WashoutGain_Axis2;
        private int Extra2_Filter_Smoothing_Axis2;
        private int Extra2_Filter_WashoutReturn_Axis2;
        private int Extra2_Filter_TractionLoss_Axis2;
        private Cls_Filters Extra2_Filters_Axis2 = new Cls_Filters();

        private double Extra2_Output_Axis3;
        private int Extra2_Filter_DeadZone_Axis3;
        private double Extra2_Filter_WashoutGain_Axis3;
        private int Extra2_Filter_Smoothing_Axis3;
        private int Extra2_Filter_WashoutReturn_Axis3;
        private int Extra2_Filter_TractionLoss_Axis3;
        private Cls_Filters Extra2_Filters_Axis3 = new Cls_Filters();

        private double Extra2_Output_Axis4;
        private int Extra2_Filter_DeadZone_Axis4;
        private double Extra2_Filter_WashoutGain_Axis4;
        private int Extra2_Filter_Smoothing_Axis4;
        private int Extra2_Filter_WashoutReturn_Axis4;
        private int Extra2_Filter_TractionLoss_Axis4;
        private Cls_Filters Extra2_Filters_Axis4 = new Cls_Filters();

        private double Extra2_Output_Axis5;
        private int Extra2_Filter_DeadZone_Axis5;
        private double Extra2_Filter_WashoutGain_Axis5;
        private int Extra2_Filter_Smoothing_Axis5;
        private int Extra2_Filter_WashoutReturn_Axis5;
        private int Extra2_Filter_TractionLoss_Axis5;
        private Cls_Filters Extra2_Filters_Axis5 = new Cls_Filters();

        private double Extra2_Output_Axis6;
        private int Extra2_Filter_DeadZone_Axis6;
        private double Extra2_Filter_WashoutGain_Axis6;
        private int Extra2_Filter_Smoothing_Axis6;
        private int Extra2_Filter_WashoutReturn_Axis6;
        private int Extra2_Filter_TractionLoss_Axis6;
        private Cls_Filters Extra2_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The third extra channel's six per-axis groups. This completes the 9 by 6 grid of
        /// settings and filter objects.
        /// </summary>
        private double Extra3_Output_Axis1;
        private int Extra3_Filter_DeadZone_Axis1;
        private double Extra3_Filter_WashoutGain_Axis1;
        private int Extra3_Filter_Smoothing_Axis1;
        private int Extra3_Filter_WashoutReturn_Axis1;
        private int Extra3_Filter_TractionLoss_Axis1;
        private Cls_Filters Extra3_Filters_Axis1 = new Cls_Filters();

        private double Extra3_Output_Axis2;
        private int Extra3_Filter_DeadZone_Axis2;
        private double Extra3_Filter_WashoutGain_Axis2;
        private int Extra3_Filter_Smoothing_Axis2;
        private int Extra3_Filter_WashoutReturn_Axis2;
        private int Extra3_Filter_TractionLoss_Axis2;
        private Cls_Filters Extra3_Filters_Axis2 = new Cls_Filters();

        private double Extra3_Output_Axis3;
        private int Extra3_Filter_DeadZone_Axis3;
        private double Extra3_Filter_WashoutGain_Axis3;
        private int Extra3_Filter_Smoothing_Axis3;
        private int Extra3_Filter_WashoutReturn_Axis3;
        private int Extra3_Filter_TractionLoss_Axis3;
        private Cls_Filters Extra3_Filters_Axis3 = new Cls_Filters();

        private double Extra3_Output_Axis4;
        private int Extra3_Filter_DeadZone_Axis4;
        private double Extra3_Filter_WashoutGain_Axis4;
        private int Extra3_Filter_Smoothing_Axis4;
        private int Extra3_Filter_WashoutReturn_Axis4;
        private int Extra3_Filter_TractionLoss_Axis4;
        private Cls_Filters Extra3_Filters_Axis4 = new Cls_Filters();

        private double Extra3_Output_Axis5;
        private int Extra3_Filter_DeadZone_Axis5;
        private double Extra3_Filter_WashoutGain_Axis5;
        private int Extra3_Filter_Smoothing_Axis5;
        private int Extra3_Filter_WashoutReturn_Axis5;
        private int Extra3_Filter_TractionLoss_Axis5;
        private Cls_Filters Extra3_Filters_Axis5 = new Cls_Filters();

        private double Extra3_Output_Axis6;
        private int Extra3_Filter_DeadZone_Axis6;
        private double Extra3_Filter_WashoutGain_Axis6;
        private int Extra3_Filter_Smoothing_Axis6;
        private int Extra3_Filter_WashoutReturn_Axis6;
        private int Extra3_Filter_TractionLoss_Axis6;
        private Cls_Filters Extra3_Filters_Axis6 = new Cls_Filters();

        /// <summary>
        /// The settings control is public and is built when the plugin is constructed, so it
        /// already exists when StartUp reads _AxisAssignmentNumber and sets the backdrop image on
        /// pic_Backdrop.
        /// </summary>
        public UserControl_Settings MyForm = new UserControl_Settings();

        /// <summary>
        /// Starts false. No statement in this class writes it.
        /// </summary>
        private bool GameStarted_ProperSettings = false;

        /// <summary>
        /// Reset_OutputVars is called first, before the settings control is read. After that,
        /// StartUp only decides whether to replace the backdrop image.
        /// </summary>
        public void StartUp()
        {
            Reset_OutputVars();
            // Only an assignment number of exactly 2 takes the branch. For 1 or any other value
            // the backdrop is left as it is; this method does not set an image for those cases.
            if (MyForm._AxisAssignmentNumber == 2)
            {
                // The image comes from the assembly's compiled resources, not from a file under
                // the save path. It replaces whatever BackgroundImage the picture box held before.
                MyForm.pic_Backdrop.BackgroundImage = My.Resources.Resources.Backdrop_b_Set;
            }
        }

        /// <summary>
        /// ShutDown clears the running flag and nothing more. The filter objects, settings and
        /// output fields all keep their current values, and MyForm is left untouched.
        /// </summary>
        public void ShutDown()
        {
            Output_Calulations_Running = false;
        }

        /// <summary>
        /// GameStart does no work of its own. Every game-start step is in StartupSelected, so that
        /// is where any change to start behaviour belongs.
        /// </summary>
        public void GameStart()
        {
            StartupSelected();
        }

        /// <summary>
        /// One input per channel, nine in all, matching the nine channel groups above. Each is set
        /// explicitly to 0, which is also the default for a double field.
        /// </summary>
        private double _Roll_Input = 0;
        private double _Pitch_Input = 0;
        private double _Heave_Input = 0;
        private double _Yaw_Input = 0;
        private double _Sway_Input = 0;
        private double _Surge_Input = 0;
        private double _Extra1_Input = 0;
        private double _Extra2_Input = 0;
        private double _Extra3_Input = 0;
        /// <summary>
        /// One output per axis, six in all, matching the six axis blocks. Each starts at 0.
        /// </summary>
        private double _Axis1Output = 0;
        private double _Axis2Output = 0;
        private double _Axis3Output = 0;
        private double _Axis4Output = 0;
        private double _Axis5Output = 0;
        private double _Axis6Output = 0;
    }
}
