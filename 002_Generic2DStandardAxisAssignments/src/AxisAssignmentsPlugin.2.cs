/*
 * Stops the motion processing for every channel-and-axis pair and zeroes the stored outputs. The
 * state is a grid of nine channels (Roll, Pitch, Heave, Yaw, Sway, Surge, Extra1, Extra2, Extra3)
 * by six axes, giving 54 filter objects and 54 output fields, each named after its channel and its
 * axis number. GameStop first clears the Output_Calulations_Running flag. It then makes three
 * passes over all 54 filter objects, calling StopWashout, StopWashout_TractionLoss and
 * Smoothing_Stop in that order. ResetValues is a private entry point that hands off to
 * Reset_OutputVars, which sets every output field back to 0.0.
 */
using System.Windows.Forms;
using System.Xml.Serialization;

using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        /// <summary>
        /// Public member of the plugin interface. Each pass lists axes 1 to 6 for one channel
        /// before moving to the next channel, and each pass has to name all 54 filters. A filter
        /// left out of any pass keeps that part of its processing active after GameStop returns.
        /// </summary>
        public void GameStop()
        {
            // The flag is cleared before any filter call, so it already reads false while the
            // three passes below run.
            Output_Calulations_Running = false;
            // First pass ends the washout of each filter object. Nine channels times six axes
            // makes 54 calls.
            Roll_Filters_Axis1.StopWashout();
            Roll_Filters_Axis2.StopWashout();
            Roll_Filters_Axis3.StopWashout();
            Roll_Filters_Axis4.StopWashout();
            Roll_Filters_Axis5.StopWashout();
            Roll_Filters_Axis6.StopWashout();
            Pitch_Filters_Axis1.StopWashout();
            Pitch_Filters_Axis2.StopWashout();
            Pitch_Filters_Axis3.StopWashout();
            Pitch_Filters_Axis4.StopWashout();
            Pitch_Filters_Axis5.StopWashout();
            Pitch_Filters_Axis6.StopWashout();
            Heave_Filters_Axis1.StopWashout();
            Heave_Filters_Axis2.StopWashout();
            Heave_Filters_Axis3.StopWashout();
            Heave_Filters_Axis4.StopWashout();
            Heave_Filters_Axis5.StopWashout();
            Heave_Filters_Axis6.StopWashout();
            Yaw_Filters_Axis1.StopWashout();
            Yaw_Filters_Axis2.StopWashout();
            Yaw_Filters_Axis3.StopWashout();
            Yaw_Filters_Axis4.StopWashout();
            Yaw_Filters_Axis5.StopWashout();
            Yaw_Filters_Axis6.StopWashout();
            Sway_Filters_Axis1.StopWashout();
            Sway_Filters_Axis2.StopWashout();
            Sway_Filters_Axis3.StopWashout();
            Sway_Filters_Axis4.StopWashout();
            Sway_Filters_Axis5.StopWashout();
            Sway_Filters_Axis6.StopWashout();
            Surge_Filters_Axis1.StopWashout();
            Surge_Filters_Axis2.StopWashout();
            Surge_Filters_Axis3.StopWashout();
            Surge_Filters_Axis4.StopWashout();
            Surge_Filters_Axis5.StopWashout();
            Surge_Filters_Axis6.StopWashout();
            // The three Extra channels are stopped exactly like the six named motion channels, and
            // nothing in this method treats them differently.
            Extra1_Filters_Axis1.StopWashout();
            Extra1_Filters_Axis2.StopWashout();
            Extra1_Filters_Axis3.StopWashout();
            Extra1_Filters_Axis4.StopWashout();
            Extra1_Filters_Axis5.StopWashout();
            Extra1_Filters_Axis6.StopWashout();
            Extra2_Filters_Axis1.StopWashout();
            Extra2_Filters_Axis2.StopWashout();
            Extra2_Filters_Axis3.StopWashout();
            Extra2_Filters_Axis4.StopWashout();
            Extra2_Filters_Axis5.StopWashout();
            Extra2_Filters_Axis6.StopWashout();
            Extra3_Filters_Axis1.StopWashout();
            Extra3_Filters_Axis2.StopWashout();
            Extra3_Filters_Axis3.StopWashout();
            Extra3_Filters_Axis4.StopWashout();
            Extra3_Filters_Axis5.StopWashout();
            Extra3_Filters_Axis6.StopWashout();
            // Second pass, over the same 54 objects in the same channel and axis order, this time
            // through StopWashout_TractionLoss.
            Roll_Filters_Axis1.StopWashout_TractionLoss();
            Roll_Filters_Axis2.StopWashout_TractionLoss();
            Roll_Filters_Axis3.StopWashout_TractionLoss();
            Roll_Filters_Axis4.StopWashout_TractionLoss();
            Roll_Filters_Axis5.StopWashout_TractionLoss();
            Roll_Filters_Axis6.StopWashout_TractionLoss();
            Pitch_Filters_Axis1.StopWashout_TractionLoss();
            Pitch_Filters_Axis2.StopWashout_TractionLoss();
            Pitch_Filters_Axis3.StopWashout_TractionLoss();
            Pitch_Filters_Axis4.StopWashout_TractionLoss();
            Pitch_Filters_Axis5.StopWashout_TractionLoss();
            Pitch_Filters_Axis6.StopWashout_TractionLoss();
            Heave_Filters_Axis1.StopWashout_TractionLoss();
            Heave_Filters_Axis2.StopWashout_TractionLoss();
            Heave_Filters_Axis3.StopWashout_TractionLoss();
            Heave_Filters_Axis4.StopWashout_TractionLoss();
            Heave_Filters_Axis5.StopWashout_TractionLoss();
            Heave_Filters_Axis6.StopWashout_TractionLoss();
            Yaw_Filters_Axis1.StopWashout_TractionLoss();
            Yaw_Filters_Axis2.StopWashout_TractionLoss();
            Yaw_Filters_Axis3.StopWashout_TractionLoss();
            Yaw_Filters_Axis4.StopWashout_TractionLoss();
            Yaw_Filters_Axis5.StopWashout_TractionLoss();
            Yaw_Filters_Axis6.StopWashout_TractionLoss();
            Sway_Filters_Axis1.StopWashout_TractionLoss();
            Sway_Filters_Axis2.StopWashout_TractionLoss();
            Sway_Filters_Axis3.StopWashout_TractionLoss();
            Sway_Filters_Axis4.StopWashout_TractionLoss();
            Sway_Filters_Axis5.StopWashout_TractionLoss();
            Sway_Filters_Axis6.StopWashout_TractionLoss();
            Surge_Filters_Axis1.StopWashout_TractionLoss();
            Surge_Filters_Axis2.StopWashout_TractionLoss();
            Surge_Filters_Axis3.StopWashout_TractionLoss();
            Surge_Filters_Axis4.StopWashout_TractionLoss();
            Surge_Filters_Axis5.StopWashout_TractionLoss();
            Surge_Filters_Axis6.StopWashout_TractionLoss();
            Extra1_Filters_Axis1.StopWashout_TractionLoss();
            Extra1_Filters_Axis2.StopWashout_TractionLoss();
            Extra1_Filters_Axis3.StopWashout_TractionLoss();
            Extra1_Filters_Axis4.StopWashout_TractionLoss();
            Extra1_Filters_Axis5.StopWashout_TractionLoss();
            Extra1_Filters_Axis6.StopWashout_TractionLoss();
            Extra2_Filters_Axis1.StopWashout_TractionLoss();
            Extra2_Filters_Axis2.StopWashout_TractionLoss();
            Extra2_Filters_Axis3.StopWashout_TractionLoss();
            Extra2_Filters_Axis4.StopWashout_TractionLoss();
            Extra2_Filters_Axis5.StopWashout_TractionLoss();
            Extra2_Filters_Axis6.StopWashout_TractionLoss();
            Extra3_Filters_Axis1.StopWashout_TractionLoss();
            Extra3_Filters_Axis2.StopWashout_TractionLoss();
            Extra3_Filters_Axis3.StopWashout_TractionLoss();
            Extra3_Filters_Axis4.StopWashout_TractionLoss();
            Extra3_Filters_Axis5.StopWashout_TractionLoss();
            Extra3_Filters_Axis6.StopWashout_TractionLoss();
            // Third pass calls Smoothing_Stop on the same 54 objects. A new channel or axis needs
            // an entry in all three passes. For example, a seventh axis would add nine calls to
            // each pass, 27 lines in all.
            Roll_Filters_Axis1.Smoothing_Stop();
            Roll_Filters_Axis2.Smoothing_Stop();
            Roll_Filters_Axis3.Smoothing_Stop();
            Roll_Filters_Axis4.Smoothing_Stop();
            Roll_Filters_Axis5.Smoothing_Stop();
            Roll_Filters_Axis6.Smoothing_Stop();
            Pitch_Filters_Axis1.Smoothing_Stop();
            Pitch_Filters_Axis2.Smoothing_Stop();
            Pitch_Filters_Axis3.Smoothing_Stop();
            Pitch_Filters_Axis4.Smoothing_Stop();
            Pitch_Filters_Axis5.Smoothing_Stop();
            Pitch_Filters_Axis6.Smoothing_Stop();
            Heave_Filters_Axis1.Smoothing_Stop();
            Heave_Filters_Axis2.Smoothing_Stop();
            Heave_Filters_Axis3.Smoothing_Stop();
            Heave_Filters_Axis4.Smoothing_Stop();
            Heave_Filters_Axis5.Smoothing_Stop();
            Heave_Filters_Axis6.Smoothing_Stop();
            Yaw_Filters_Axis1.Smoothing_Stop();
            Yaw_Filters_Axis2.Smoothing_Stop();
            Yaw_Filters_Axis3.Smoothing_Stop();
            Yaw_Filters_Axis4.Smoothing_Stop();
            Yaw_Filters_Axis5.Smoothing_Stop();
            Yaw_Filters_Axis6.Smoothing_Stop();
            Sway_Filters_Axis1.Smoothing_Stop();
            Sway_Filters_Axis2.Smoothing_Stop();
            Sway_Filters_Axis3.Smoothing_Stop();
            Sway_Filters_Axis4.Smoothing_Stop();
            Sway_Filters_Axis5.Smoothing_Stop();
            Sway_Filters_Axis6.Smoothing_Stop();
            Surge_Filters_Axis1.Smoothing_Stop();
            Surge_Filters_Axis2.Smoothing_Stop();
            Surge_Filters_Axis3.Smoothing_Stop();
            Surge_Filters_Axis4.Smoothing_Stop();
            Surge_Filters_Axis5.Smoothing_Stop();
            Surge_Filters_Axis6.Smoothing_Stop();
            Extra1_Filters_Axis1.Smoothing_Stop();
            Extra1_Filters_Axis2.Smoothing_Stop();
            Extra1_Filters_Axis3.Smoothing_Stop();
            Extra1_Filters_Axis4.Smoothing_Stop();
            Extra1_Filters_Axis5.Smoothing_Stop();
            Extra1_Filters_Axis6.Smoothing_Stop();
            Extra2_Filters_Axis1.Smoothing_Stop();
            Extra2_Filters_Axis2.Smoothing_Stop();
            Extra2_Filters_Axis3.Smoothing_Stop();
            Extra2_Filters_Axis4.Smoothing_Stop();
            Extra2_Filters_Axis5.Smoothing_Stop();
            Extra2_Filters_Axis6.Smoothing_Stop();
            Extra3_Filters_Axis1.Smoothing_Stop();
            Extra3_Filters_Axis2.Smoothing_Stop();
            Extra3_Filters_Axis3.Smoothing_Stop();
            Extra3_Filters_Axis4.Smoothing_Stop();
            Extra3_Filters_Axis5.Smoothing_Stop();
            Extra3_Filters_Axis6.Smoothing_Stop();
        }
        /// <summary>
        /// Private wrapper whose whole effect is the output reset below. GameStop does not call it,
        /// so stopping the filters and zeroing the outputs are separate steps that a caller has to
        /// invoke on its own.
        /// </summary>
        private void ResetValues()
        {
            Reset_OutputVars();
        }
        /// <summary>
        /// Writes 0.0 into all 54 output fields, grouped by axis rather than by channel: the nine
        /// channel fields for Axis1 first, then the nine for Axis2, and so on up to Axis6. This is
        /// the opposite nesting from GameStop, which groups its calls by channel, so the two lists
        /// have to be compared carefully when a field or filter is added.
        /// </summary>
        private void Reset_OutputVars()
        {
            // Output variables - these are the holders of of the various calculations
            _OutputRoll_Axis1 = 0.0;
            _OutputPitch_Axis1 = 0.0;
            _OutputHeave_Axis1 = 0.0;
            _OutputYaw_Axis1 = 0.0;
            _OutputSway_Axis1 = 0.0;
            _OutputSurge_Axis1 = 0.0;
            _OutputExtra1_Axis1 = 0.0;
            _OutputExtra2_Axis1 = 0.0;
            _OutputExtra3_Axis1 = 0.0;
            _OutputRoll_Axis2 = 0.0;
            _OutputPitch_Axis2 = 0.0;
            _OutputHeave_Axis2 = 0.0;
            _OutputYaw_Axis2 = 0.0;
            _OutputSway_Axis2 = 0.0;
            _OutputSurge_Axis2 = 0.0;
            _OutputExtra1_Axis2 = 0.0;
            _OutputExtra2_Axis2 = 0.0;
            _OutputExtra3_Axis2 = 0.0;
            _OutputRoll_Axis3 = 0.0;
            _OutputPitch_Axis3 = 0.0;
            _OutputHeave_Axis3 = 0.0;
            _OutputYaw_Axis3 = 0.0;
            _OutputSway_Axis3 = 0.0;
            _OutputSurge_Axis3 = 0.0;
            _OutputExtra1_Axis3 = 0.0;
            _OutputExtra2_Axis3 = 0.0;
            _OutputExtra3_Axis3 = 0.0;
            _OutputRoll_Axis4 = 0.0;
            _OutputPitch_Axis4 = 0.0;
            _OutputHeave_Axis4 = 0.0;
            _OutputYaw_Axis4 = 0.0;
            _OutputSway_Axis4 = 0.0;
            _OutputSurge_Axis4 = 0.0;
            _OutputExtra1_Axis4 = 0.0;
            _OutputExtra2_Axis4 = 0.0;
            _OutputExtra3_Axis4 = 0.0;
            _OutputRoll_Axis5 = 0.0;
            _OutputPitch_Axis5 = 0.0;
            _OutputHeave_Axis5 = 0.0;
            _OutputYaw_Axis5 = 0.0;
            _OutputSway_Axis5 = 0.0;
            _OutputSurge_Axis5 = 0.0;
            _OutputExtra1_Axis5 = 0.0;
            _OutputExtra2_Axis5 = 0.0;
            _OutputExtra3_Axis5 = 0.0;
            // Last group, the nine channel outputs for Axis6. With the five groups above it this
            // makes 6 × 9 = 54 assignments, one for each filter object stopped in GameStop.
            _OutputRoll_Axis6 = 0.0;
            _OutputPitch_Axis6 = 0.0;
            _OutputHeave_Axis6 = 0.0;
            _OutputYaw_Axis6 = 0.0;
            _OutputSway_Axis6 = 0.0;
            _OutputSurge_Axis6 = 0.0;
            _OutputExtra1_Axis6 = 0.0;
            _OutputExtra2_Axis6 = 0.0;
            _OutputExtra3_Axis6 = 0.0;
        }
    }
}
