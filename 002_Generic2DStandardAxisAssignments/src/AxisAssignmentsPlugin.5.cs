/*
 * Runs the pitch motion channel for output axes 3 to 6. Each start routine finds which of its
 * axis's six DOF slots holds "Pitch", copies that slot's five filter settings into per-axis
 * fields, and prepares a new Cls_Filters object with them. It then raises the shared
 * Output_Calulations_Running flag and launches a background thread. That thread's loop keeps
 * reading the shared _Pitch_Input, runs it through the filter chain and writes the result to the
 * axis's _OutputPitch field. The axes have separate filter objects and fields but share one input
 * and one run flag, so clearing the flag ends every loop.
 */
using System.Threading;
using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
    {
        #region "Pitch"
        /// <summary>
        /// Prepares and launches the pitch pipeline for axis 3. The DOF slots are tested in order
        /// from 1 to 6, and only the first one equal to "Pitch" supplies settings. For example,
        /// with slot 1 set to "Roll" and slots 2 and 4 both "Pitch", slot 2's five values are
        /// copied and slot 4 is ignored.
        /// </summary>
        private void Start_OutputPitch_Axis3()
        {
            // A new filter object is made on every start, so the washout and smoothing started
            // below begin from a new object's initial state rather than one left by an earlier
            // run.
            Pitch_Filters_Axis3 = new Cls_Filters();
            // C# string equality is ordinal and case-sensitive, so a slot holding "pitch" or
            // "Pitch " does not match. If no slot matches, none of the five setting fields is
            // assigned, and each keeps whatever value it already held.
            if (MyForm._AxisAssignments._Axis3DOF1 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF2 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF3 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF4 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF5 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF6 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
            }

            // The two washout kinds exclude each other here, because a non-zero gain skips
            // traction loss entirely. With gain 2 and traction loss 5, only StartWashout(2,
            // return) is called. With gain 0 and traction loss 5, only
            // StartWashout_TractionLoss(5) is called. When both are zero, neither is started.
            if (Pitch_Filter_WashoutGain_Axis3 != 0d)
            {
                // The washout return setting reaches the filter object only through this call, so
                // it has no effect when the gain is zero.
                Pitch_Filters_Axis3.StartWashout(Pitch_Filter_WashoutGain_Axis3, Pitch_Filter_WashoutReturn_Axis3);
            }
            else if (Pitch_Filter_TractionLoss_Axis3 != 0)
            {
                // Reached only when the washout gain is exactly zero.
                Pitch_Filters_Axis3.StartWashout_TractionLoss(Pitch_Filter_TractionLoss_Axis3);
            }

            // Smoothing is decided apart from the washout branch, so it can run alongside either
            // washout kind or on its own.
            if (Pitch_Filter_Smoothing_Axis3 != 0)
            {
                Pitch_Filters_Axis3.Smoothing_Start(Pitch_Filter_Smoothing_Axis3);
            }

            // The flag must be true before the thread starts, or the loop's first test could read
            // false and exit at once. One flag serves every pitch axis, so setting it here keeps
            // already-running loops going, and clearing it elsewhere stops them all.
            Output_Calulations_Running = true;
            // Each call creates a new thread and keeps no reference to it, so the run flag is the
            // only way shown to end the loop.
            Thread _Thread = new Thread(OutputPitch_Axis3);
            // A background thread does not keep the process alive, so the loop also ends when the
            // application exits, even if the flag is never cleared.
            _Thread.IsBackground = true;
            _Thread.Start();
        }

        /// <summary>
        /// Loop body for axis 3, run on the thread started above. Each pass applies the stages in a
        /// fixed order: dead zone, then washout, then traction-loss washout, then smoothing.
        /// Because of this order, smoothing acts on the washed-out value, not on the raw input.
        /// </summary>
        private void OutputPitch_Axis3()
        {
            // The flag is tested once per pass. After it is cleared, the current pass finishes and
            // can still write one last output value before the loop exits.
            while (Output_Calulations_Running)
            {
                // _Pitch_Input is read once at the start of each pass. A change made by another
                // thread during a pass only takes effect on the next pass.
                Pitch_Output_Axis3 = _Pitch_Input;
                // The dead zone width is passed in on every pass, taken from the field copied
                // during start, rather than being stored when the filter object is prepared.
                Pitch_Output_Axis3 = Pitch_Filters_Axis3.DeadZone(Pitch_Output_Axis3, Pitch_Filter_DeadZone_Axis3);
                // Both washout stages are called on every pass, whichever one the start routine
                // enabled. What a stage returns when it was not started depends on Cls_Filters.
                Pitch_Output_Axis3 = Pitch_Filters_Axis3.Washout_SetGet(Pitch_Output_Axis3);
                Pitch_Output_Axis3 = Pitch_Filters_Axis3.WashoutTractionLoss_SetGet(Pitch_Output_Axis3);
                Pitch_Output_Axis3 = Pitch_Filters_Axis3.Smoothing(Pitch_Output_Axis3);
                // The working field holds the value between stages, and only the finished value is
                // copied to _OutputPitch_Axis3. Readers of the published field therefore get a
                // value that has passed every stage.
                _OutputPitch_Axis3 = Pitch_Output_Axis3;

                // Pauses the thread for at least about one millisecond between passes. The real
                // interval depends on the operating system timer, so there are at most roughly a
                // thousand passes per second, often fewer.
                Thread.Sleep(1);
            }
        }

        /// <summary>
        /// Same procedure for axis 4: its six slots are tested in order, the first "Pitch" slot
        /// supplies the Axis4 settings, and no match leaves those fields unchanged.
        /// </summary>
        private void Start_OutputPitch_Axis4()
        {
            // Axis 4 has its own filter object, so its washout and smoothing state stays apart
            // from the other axes even though all of them read the same input.
            Pitch_Filters_Axis4 = new Cls_Filters();
            if (MyForm._AxisAssignments._Axis4DOF1 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF2 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF3 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF4 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF5 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF6 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
            }

            // Same exclusive choice as on axis 3. A non-zero gain starts washout together with its
            // return value; otherwise a non-zero traction loss starts the traction-loss washout.
            if (Pitch_Filter_WashoutGain_Axis4 != 0d)
            {
                Pitch_Filters_Axis4.StartWashout(Pitch_Filter_WashoutGain_Axis4, Pitch_Filter_WashoutReturn_Axis4);
            }
            else if (Pitch_Filter_TractionLoss_Axis4 != 0)
            {
                Pitch_Filters_Axis4.StartWashout_TractionLoss(Pitch_Filter_TractionLoss_Axis4);
            }

            // Smoothing for axis 4 depends only on its own smoothing setting, not on the washout
            // branch above.
            if (Pitch_Filter_Smoothing_Axis4 != 0)
            {
                Pitch_Filters_Axis4.Smoothing_Start(Pitch_Filter_Smoothing_Axis4);
            }

            // Setting the shared flag again changes nothing if another axis already set it. It is
            // still needed when axis 4 is the first or only pitch axis started.
            Output_Calulations_Running = true;
            Thread _Thread = new Thread(OutputPitch_Axis4);
            _Thread.IsBackground = true;
            _Thread.Start();
        }

        /// <summary>
        /// Axis 4 loop, with the same stage order as axis 3 and the same shared _Pitch_Input. Axes
        /// 3 to 6 thus give separately filtered versions of one input signal.
        /// </summary>
        private void OutputPitch_Axis4()
        {
            while (Output_Calulations_Running)
            {
                Pitch_Output_Axis4 = _Pitch_Input;
                Pitch_Output_Axis4 = Pitch_Filters_Axis4.DeadZone(Pitch_Output_Axis4, Pitch_Filter_DeadZone_Axis4);
                Pitch_Output_Axis4 = Pitch_Filters_Axis4.Washout_SetGet(Pitch_Output_Axis4);
                Pitch_Output_Axis4 = Pitch_Filters_Axis4.WashoutTractionLoss_SetGet(Pitch_Output_Axis4);
                Pitch_Output_Axis4 = Pitch_Filters_Axis4.Smoothing(Pitch_Output_Axis4);
                // Only the finished axis 4 value is published; Pitch_Output_Axis4 holds the values
                // between stages.
                _OutputPitch_Axis4 = Pitch_Output_Axis4;

                // Same pause as on axis 3, so each axis thread runs at roughly the same rate.
                Thread.Sleep(1);
            }
        }

        /// <summary>
        /// Axis 5 version of the start routine: it builds a new filter object and copies the
        /// settings of the first axis 5 slot equal to "Pitch". With no match, the Axis5 fields keep
        /// their earlier values.
        /// </summary>
        private void Start_OutputPitch_Axis5()
        {
            Pitch_Filters_Axis5 = new Cls_Filters();
            if (MyForm._AxisAssignments._Axis5DOF1 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF2 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF3 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF4 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF5 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF6 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
            }

            // A non-zero axis 5 gain starts washout with its return value and skips traction loss.
            // Traction loss is used only when the gain is zero.
            if (Pitch_Filter_WashoutGain_Axis5 != 0d)
            {
                Pitch_Filters_Axis5.StartWashout(Pitch_Filter_WashoutGain_Axis5, Pitch_Filter_WashoutReturn_Axis5);
            }
            else if (Pitch_Filter_TractionLoss_Axis5 != 0)
            {
                Pitch_Filters_Axis5.StartWashout_TractionLoss(Pitch_Filter_TractionLoss_Axis5);
            }

            // Smoothing on axis 5 is started whenever its setting is non-zero, whichever washout
            // kind was chosen above.
            if (Pitch_Filter_Smoothing_Axis5 != 0)
            {
                Pitch_Filters_Axis5.Smoothing_Start(Pitch_Filter_Smoothing_Axis5);
            }

            // Raised before the thread starts, so the loop's first test sees true. It is the same
            // flag the other axes use.
            Output_Calulations_Running = true;
            Thread _Thread = new Thread(OutputPitch_Axis5);
            _Thread.IsBackground = true;
            _Thread.Start();
        }

        /// <summary>
        /// Axis 5 loop: dead zone, washout, traction-loss washout, then smoothing, repeated until
        /// the shared flag is cleared.
        /// </summary>
        private void OutputPitch_Axis5()
        {
            while (Output_Calulations_Running)
            {
                Pitch_Output_Axis5 = _Pitch_Input;
                Pitch_Output_Axis5 = Pitch_Filters_Axis5.DeadZone(Pitch_Output_Axis5, Pitch_Filter_DeadZone_Axis5);
                Pitch_Output_Axis5 = Pitch_Filters_Axis5.Washout_SetGet(Pitch_Output_Axis5);
                Pitch_Output_Axis5 = Pitch_Filters_Axis5.WashoutTractionLoss_SetGet(Pitch_Output_Axis5);
                Pitch_Output_Axis5 = Pitch_Filters_Axis5.Smoothing(Pitch_Output_Axis5);
                // The published field is written once per pass, after all four stages.
                _OutputPitch_Axis5 = Pitch_Output_Axis5;

                Thread.Sleep(1);
            }
        }

        /// <summary>
        /// Axis 6 version: the six axis 6 slots are tested in order, the first "Pitch" slot
        /// supplies the settings, and a new filter object receives them.
        /// </summary>
        private void Start_OutputPitch_Axis6()
        {
            Pitch_Filters_Axis6 = new Cls_Filters();
            if (MyForm._AxisAssignments._Axis6DOF1 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF2 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF3 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF4 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF5 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF6 == "Pitch")
            {
                Pitch_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
                Pitch_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
                Pitch_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
                Pitch_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
                Pitch_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
            }

            // The same exclusive washout choice: a non-zero gain wins, and traction loss is used
            // only when the gain is zero.
            if (Pitch_Filter_WashoutGain_Axis6 != 0d)
            {
                Pitch_Filters_Axis6.StartWashout(Pitch_Filter_WashoutGain_Axis6, Pitch_Filter_WashoutReturn_Axis6);
            }
            else if (Pitch_Filter_TractionLoss_Axis6 != 0)
            {
                Pitch_Filters_Axis6.StartWashout_TractionLoss(Pitch_Filter_TractionLoss_Axis6);
            }

            if (Pitch_Filter_Smoothing_Axis6 != 0)
            {
                Pitch_Filters_Axis6.Smoothing_Start(Pitch_Filter_Smoothing_Axis6);
            }

            // The shared flag is raised before the axis 6 thread starts, as on the other axes.
            Output_Calulations_Running = true;
            Thread _Thread = new Thread(OutputPitch_Axis6);
            _Thread.IsBackground = true;
            _Thread.Start();
        }

        /// <summary>
        /// Axis 6 loop with the same stage order, reading the shared _Pitch_Input on each pass.
        /// </summary>
        private void OutputPitch_Axis6()
        {
            while (Output_Calulations_Running)
            {
                Pitch_Output_Axis6 = _Pitch_Input;
                Pitch_Output_Axis6 = Pitch_Filters_Axis6.DeadZone(Pitch_Output_Axis6, Pitch_Filter_DeadZone_Axis6);
                Pitch_Output_Axis6 = Pitch_Filters_Axis6.Washout_SetGet(Pitch_Output_Axis6);
                Pitch_Output_Axis6 = Pitch_Filters_Axis6.WashoutTractionLoss_SetGet(Pitch_Output_Axis6);
                Pitch_Output_Axis6 = Pitch_Filters_Axis6.Smoothing(Pitch_Output_Axis6);
                // Only the finished value goes to _OutputPitch_Axis6, overwritten on each pass.
                _OutputPitch_Axis6 = Pitch_Output_Axis6;

                // The one-millisecond minimum pause stops this loop from running without a break.
                Thread.Sleep(1);
            }
        }
        #endregion
    }
}
