/*
 * Runs the Extra3 input through a separate filter chain for each of six output axes, each chain on
 * its own background thread. For one axis, a Start method creates a fresh Cls_Filters and copies
 * five filter settings from the first of that axis's six DOF slots named "Extra3". From those
 * settings it arms either washout or traction-loss washout, and smoothing, then sets the shared
 * Output_Calulations_Running flag and launches the matching loop. Each loop reads _Extra3_Input,
 * applies dead zone, washout, traction-loss washout and smoothing in that order, and publishes the
 * result to that axis's _OutputExtra3 field about once per millisecond. An axis loop exists only
 * after its Start method has run, and clearing the one shared flag ends all of them.
 */
using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin
{

    public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
    {

        /// <summary>
        /// Prepares axis 1 for Extra3 and launches its filter loop. The other five Start methods
        /// follow the same steps with their own axis number. Each call builds a new filter object,
        /// so the loop works from a fresh Cls_Filters and not from one left by an earlier run of
        /// this axis.
        /// </summary>
        private void Start_OutputExtra3_Axis1()
        {
            // The filter object must exist before the arming calls below and before the thread
            // starts, because the loop uses Extra3_Filters_Axis1 on its very first pass.
            Extra3_Filters_Axis1 = new Cls_Filters();

            // The six slots are tested in order, and only the first one equal to "Extra3" supplies
            // settings. String == compares by value, and a null slot simply fails the test.
            // Example: if _Axis1DOF2 and _Axis1DOF5 both hold "Extra3", the DOF2 settings are used
            // and the DOF5 settings are never read.
            if ("Extra3" == MyForm._AxisAssignments._Axis1DOF1)
            {
                // The dead-zone value is not handed to the filter object at start. The loop passes
                // this field on every pass, so a later change to Extra3_Filter_DeadZone_Axis1
                // applies on the next pass. The washout, return, traction-loss and smoothing
                // values are passed to the filter only once, below.
                Extra3_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
                // All five settings come from the same matched slot, so one axis never mixes
                // settings taken from two DOF slots.
                Extra3_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis1DOF2)
            {
                Extra3_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis1DOF3)
            {
                Extra3_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis1DOF4)
            {
                Extra3_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis1DOF5)
            {
                Extra3_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis1DOF6)
            {
                Extra3_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
            }

            // Washout and traction-loss washout are alternatives, and traction loss is armed only
            // when the washout gain is zero. Example: gain 0.5 with traction loss 2 arms only
            // StartWashout(0.5, return). Gain 0 with traction loss 2 arms
            // StartWashout_TractionLoss(2). If both are zero, neither is armed.
            if (Extra3_Filter_WashoutGain_Axis1 != 0)
            {
                // The return setting is used only on this path. It is passed together with the
                // gain and never reaches the filter when the gain is zero.
                Extra3_Filters_Axis1.StartWashout(Extra3_Filter_WashoutGain_Axis1, Extra3_Filter_WashoutReturn_Axis1);
            }
            else if (Extra3_Filter_TractionLoss_Axis1 != 0)
            {
                Extra3_Filters_Axis1.StartWashout_TractionLoss(Extra3_Filter_TractionLoss_Axis1);
            }

            // Smoothing is armed independently of the washout choice, so any nonzero smoothing
            // value applies on top of whichever washout path was taken.
            if (Extra3_Filter_Smoothing_Axis1 != 0)
            {
                Extra3_Filters_Axis1.Smoothing_Start(Extra3_Filter_Smoothing_Axis1);
            }
            // The flag is set before the thread starts so the loop's first check passes. Every
            // axis loop in this file tests this same field, so clearing it stops all of them and
            // not only axis 1.
            Output_Calulations_Running = true;

            // The loop runs on its own thread so this method returns at once. No reference to the
            // thread is kept, so the shared flag is the only way this code ends it.
            var oThread = new System.Threading.Thread(new System.Threading.ThreadStart(OutputExtra3_Axis1));
            // As a background thread, it does not keep the process alive once the foreground
            // threads have ended.
            oThread.IsBackground = true;
            oThread.Start();
        }

        /// <summary>
        /// Filter loop for axis 1. Each pass starts again from the current _Extra3_Input, so
        /// earlier passes affect the result only through state held inside Extra3_Filters_Axis1.
        /// </summary>
        private void OutputExtra3_Axis1()
        {
            // The flag is read once per pass. After it is cleared, the loop finishes the current
            // pass, including the publish, before it exits.
            while (Output_Calulations_Running)
            {
                // Extra3_Output_Axis1 is working storage that holds the partly filtered value
                // between stages. Only _OutputExtra3_Axis1 carries the finished result.
                Extra3_Output_Axis1 = _Extra3_Input;
                // The dead zone runs first, so every later stage sees the value after the
                // dead-zone stage. The threshold is read from the field on each pass.
                Extra3_Output_Axis1 = Extra3_Filters_Axis1.DeadZone(Extra3_Output_Axis1, Extra3_Filter_DeadZone_Axis1);
                // Both washout stages run on every pass, whichever one Start armed, or when
                // neither was armed. The value passes through Washout_SetGet before
                // WashoutTractionLoss_SetGet.
                Extra3_Output_Axis1 = Extra3_Filters_Axis1.Washout_SetGet(Extra3_Output_Axis1);
                Extra3_Output_Axis1 = Extra3_Filters_Axis1.WashoutTractionLoss_SetGet(Extra3_Output_Axis1);
                // Smoothing comes last, so it acts on the value produced by both washout stages.
                Extra3_Output_Axis1 = Extra3_Filters_Axis1.Smoothing(Extra3_Output_Axis1);

                // Within this loop, the published field is written once per pass, after all four
                // stages, so it is never given an intermediate value here.
                _OutputExtra3_Axis1 = Extra3_Output_Axis1;
                // Sleep(1) yields the thread between passes and limits the loop to at most about
                // one pass per millisecond. The real period can be longer, depending on the system
                // timer resolution.
                System.Threading.Thread.Sleep(1);
            }
        }
        /// <summary>
        /// Same steps as Start_OutputExtra3_Axis1, but reading the _Axis2 slots and writing only
        /// the axis 2 fields and Extra3_Filters_Axis2. Axis 2 therefore keeps filter state apart
        /// from the other axes while sharing the same input.
        /// </summary>
        private void Start_OutputExtra3_Axis2()
        {
            Extra3_Filters_Axis2 = new Cls_Filters();

            // The axis 2 slots are checked from DOF1 to DOF6. If none holds "Extra3", no setting
            // is assigned, and the gates below act on whatever the axis 2 fields already held.
            if ("Extra3" == MyForm._AxisAssignments._Axis2DOF1)
            {
                Extra3_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis2DOF2)
            {
                Extra3_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis2DOF3)
            {
                Extra3_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis2DOF4)
            {
                Extra3_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis2DOF5)
            {
                Extra3_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis2DOF6)
            {
                Extra3_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
            }

            // Washout gain takes priority here as well. A nonzero gain arms StartWashout and
            // leaves the traction-loss setting unused.
            if (Extra3_Filter_WashoutGain_Axis2 != 0)
            {
                Extra3_Filters_Axis2.StartWashout(Extra3_Filter_WashoutGain_Axis2, Extra3_Filter_WashoutReturn_Axis2);
            }
            else if (Extra3_Filter_TractionLoss_Axis2 != 0)
            {
                Extra3_Filters_Axis2.StartWashout_TractionLoss(Extra3_Filter_TractionLoss_Axis2);
            }

            // Smoothing is armed only for a nonzero value. With zero, Smoothing is still called
            // every pass, but Smoothing_Start is never called for this object.
            if (Extra3_Filter_Smoothing_Axis2 != 0)
            {
                Extra3_Filters_Axis2.Smoothing_Start(Extra3_Filter_Smoothing_Axis2);
            }
            // Setting the shared flag again does not disturb loops already running, since they
            // only test it for true. It matters when axis 2 is the first axis started.
            Output_Calulations_Running = true;

            // The loop reads Extra3_Filters_Axis2 through the field on each pass, so it uses the
            // object created at the top of this method.
            var oThread = new System.Threading.Thread(new System.Threading.ThreadStart(OutputExtra3_Axis2));
            oThread.IsBackground = true;
            oThread.Start();
        }

        /// <summary>
        /// Axis 2 loop. It reads the same _Extra3_Input as the axis 1 loop, so both axes start from
        /// the same raw value and differ only by their own settings and filter state.
        /// </summary>
        private void OutputExtra3_Axis2()
        {
            while (Output_Calulations_Running)
            {
                Extra3_Output_Axis2 = _Extra3_Input;
                // The axis 2 dead-zone field is read on each pass, so a change made after start
                // takes effect without restarting the loop.
                Extra3_Output_Axis2 = Extra3_Filters_Axis2.DeadZone(Extra3_Output_Axis2, Extra3_Filter_DeadZone_Axis2);
                // Both washout calls run whether Start armed washout, traction loss or neither,
                // always in this order.
                Extra3_Output_Axis2 = Extra3_Filters_Axis2.Washout_SetGet(Extra3_Output_Axis2);
                Extra3_Output_Axis2 = Extra3_Filters_Axis2.WashoutTractionLoss_SetGet(Extra3_Output_Axis2);
                Extra3_Output_Axis2 = Extra3_Filters_Axis2.Smoothing(Extra3_Output_Axis2);

                // The result is published only after smoothing. _OutputExtra3_Axis2 is the value
                // to read for axis 2, not Extra3_Output_Axis2.
                _OutputExtra3_Axis2 = Extra3_Output_Axis2;
                System.Threading.Thread.Sleep(1);
            }
        }
        /// <summary>
        /// Same steps as the axis 1 start, with the _Axis3 slots and the axis 3 fields. A new
        /// Extra3_Filters_Axis3 is created on each call, so earlier axis 3 filter state is not
        /// carried over.
        /// </summary>
        private void Start_OutputExtra3_Axis3()
        {
            Extra3_Filters_Axis3 = new Cls_Filters();

            // The first of the six axis 3 slots equal to "Extra3" supplies all five settings.
            // Example: if only _Axis3DOF4 matches, the DOF4 dead zone, washout gain, smoothing,
            // return and traction-loss values are copied.
            if ("Extra3" == MyForm._AxisAssignments._Axis3DOF1)
            {
                Extra3_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis3DOF2)
            {
                Extra3_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis3DOF3)
            {
                Extra3_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis3DOF4)
            {
                Extra3_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis3DOF5)
            {
                Extra3_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis3DOF6)
            {
                Extra3_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
            }

            // Only one washout mode is armed per axis. Traction loss is considered only when the
            // axis 3 washout gain is exactly zero.
            if (Extra3_Filter_WashoutGain_Axis3 != 0)
            {
                Extra3_Filters_Axis3.StartWashout(Extra3_Filter_WashoutGain_Axis3, Extra3_Filter_WashoutReturn_Axis3);
            }
            else if (Extra3_Filter_TractionLoss_Axis3 != 0)
            {
                Extra3_Filters_Axis3.StartWashout_TractionLoss(Extra3_Filter_TractionLoss_Axis3);
            }

            if (Extra3_Filter_Smoothing_Axis3 != 0)
            {
                Extra3_Filters_Axis3.Smoothing_Start(Extra3_Filter_Smoothing_Axis3);
            }
            // Shared with every other axis loop. It is set before the thread starts so the axis 3
            // loop passes its first check.
            Output_Calulations_Running = true;

            // A background thread is used so that this loop never blocks process exit. It ends
            // only when the shared flag is cleared.
            var oThread = new System.Threading.Thread(new System.Threading.ThreadStart(OutputExtra3_Axis3));
            oThread.IsBackground = true;
            oThread.Start();
        }

        /// <summary>
        /// Axis 3 loop, with the same four stages in the same order as axis 1, using the axis 3
        /// filter object and dead-zone field.
        /// </summary>
        private void OutputExtra3_Axis3()
        {
            while (Output_Calulations_Running)
            {
                // Each pass restarts from the raw input instead of the previous output, so the
                // axis's filter object carries all history between passes.
                Extra3_Output_Axis3 = _Extra3_Input;
                Extra3_Output_Axis3 = Extra3_Filters_Axis3.DeadZone(Extra3_Output_Axis3, Extra3_Filter_DeadZone_Axis3);
                Extra3_Output_Axis3 = Extra3_Filters_Axis3.Washout_SetGet(Extra3_Output_Axis3);
                Extra3_Output_Axis3 = Extra3_Filters_Axis3.WashoutTractionLoss_SetGet(Extra3_Output_Axis3);
                Extra3_Output_Axis3 = Extra3_Filters_Axis3.Smoothing(Extra3_Output_Axis3);

                // Written once per pass, after smoothing.
                _OutputExtra3_Axis3 = Extra3_Output_Axis3;
                // This pause keeps the loop from spinning a processor core between passes.
                System.Threading.Thread.Sleep(1);
            }
        }
        /// <summary>
        /// Same steps as the axis 1 start, with the _Axis4 slots, the axis 4 fields and a new
        /// Extra3_Filters_Axis4.
        /// </summary>
        private void Start_OutputExtra3_Axis4()
        {
            Extra3_Filters_Axis4 = new Cls_Filters();

            // The slots are tested in DOF order, so a lower-numbered match hides any later slot
            // that also holds "Extra3".
            if ("Extra3" == MyForm._AxisAssignments._Axis4DOF1)
            {
                Extra3_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis4DOF2)
            {
                Extra3_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis4DOF3)
            {
                Extra3_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis4DOF4)
            {
                Extra3_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis4DOF5)
            {
                Extra3_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis4DOF6)
            {
                Extra3_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone; ;
                Extra3_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
            }

            // A nonzero washout gain arms washout with the axis 4 return value. Otherwise, a
            // nonzero traction-loss value arms traction-loss washout instead.
            if (Extra3_Filter_WashoutGain_Axis4 != 0)
            {
                Extra3_Filters_Axis4.StartWashout(Extra3_Filter_WashoutGain_Axis4, Extra3_Filter_WashoutReturn_Axis4);
            }
            else if (Extra3_Filter_TractionLoss_Axis4 != 0)
            {
                Extra3_Filters_Axis4.StartWashout_TractionLoss(Extra3_Filter_TractionLoss_Axis4);
            }

            // Smoothing is armed separately from the washout choice.
            if (Extra3_Filter_Smoothing_Axis4 != 0)
            {
                Extra3_Filters_Axis4.Smoothing_Start(Extra3_Filter_Smoothing_Axis4);
            }
            // Shared flag. Clearing it stops this loop together with every other axis loop.
            Output_Calulations_Running = true;

            // Starts the axis 4 loop. This method returns without waiting for it.
            var oThread = new System.Threading.Thread(new System.Threading.ThreadStart(OutputExtra3_Axis4));
            oThread.IsBackground = true;
            oThread.Start();
        }

        /// <summary>
        /// Axis 4 loop, with the same stage order as the other axes and its own filter object.
        /// </summary>
        private void OutputExtra3_Axis4()
        {
            while (Output_Calulations_Running)
            {
                Extra3_Output_Axis4 = _Extra3_Input;
                // The dead-zone threshold is read from the axis 4 field on each pass. The other
                // settings were given to the filter object at start.
                Extra3_Output_Axis4 = Extra3_Filters_Axis4.DeadZone(Extra3_Output_Axis4, Extra3_Filter_DeadZone_Axis4);
                // Both washout stages are called on every pass, in this order.
                Extra3_Output_Axis4 = Extra3_Filters_Axis4.Washout_SetGet(Extra3_Output_Axis4);
                Extra3_Output_Axis4 = Extra3_Filters_Axis4.WashoutTractionLoss_SetGet(Extra3_Output_Axis4);
                Extra3_Output_Axis4 = Extra3_Filters_Axis4.Smoothing(Extra3_Output_Axis4);

                // Published after all stages. Extra3_Output_Axis4 holds intermediate values during
                // the pass.
                _OutputExtra3_Axis4 = Extra3_Output_Axis4;
                // Paces the loop at no more than about one pass per millisecond.
                System.Threading.Thread.Sleep(1);
            }
        }
        /// <summary>
        /// Same procedure as axis 1, using the axis 5 DOF slots and the axis 5 filter fields.
        /// </summary>
        private void Start_OutputExtra3_Axis5()
        {
            // A new filter object for each start means axis 5 smoothing and washout begin without
            // history from any earlier run.
            Extra3_Filters_Axis5 = new Cls_Filters();

            // The first axis 5 slot named "Extra3" wins. If none matches, the previous values are
            // kept.
            if ("Extra3" == MyForm._AxisAssignments._Axis5DOF1)
            {
                // These five assignments always come from one slot, so the settings that the
                // checks below act on belong together.
                Extra3_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis5DOF2)
            {
                Extra3_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis5DOF3)
            {
                Extra3_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis5DOF4)
            {
                Extra3_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis5DOF5)
            {
                Extra3_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis5DOF6)
            {
                Extra3_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
            }

            // Washout takes priority: the traction-loss value is passed to the filter only when
            // the axis 5 washout gain is zero.
            if (Extra3_Filter_WashoutGain_Axis5 != 0)
            {
                Extra3_Filters_Axis5.StartWashout(Extra3_Filter_WashoutGain_Axis5, Extra3_Filter_WashoutReturn_Axis5);
            }
            else if (Extra3_Filter_TractionLoss_Axis5 != 0)
            {
                Extra3_Filters_Axis5.StartWashout_TractionLoss(Extra3_Filter_TractionLoss_Axis5);
            }

            // Any nonzero smoothing value arms smoothing, whichever washout path was taken above.
            if (Extra3_Filter_Smoothing_Axis5 != 0)
            {
                Extra3_Filters_Axis5.Smoothing_Start(Extra3_Filter_Smoothing_Axis5);
            }
            // It must be true before the thread starts, or the loop would exit on its first check
            // without doing a pass.
            Output_Calulations_Running = true;

            // The thread runs OutputExtra3_Axis5, which reads Extra3_Filters_Axis5 through the
            // field, so the object created above is the one it uses.
            var oThread = new System.Threading.Thread(new System.Threading.ThreadStart(OutputExtra3_Axis5));
            // A background thread does not keep the process running after the foreground threads
            // finish.
            oThread.IsBackground = true;
            oThread.Start();
        }

        /// <summary>
        /// Axis 5 loop, with the same stage order and its own filter state. It stops when the
        /// shared flag is cleared.
        /// </summary>
        private void OutputExtra3_Axis5()
        {
            while (Output_Calulations_Running)
            {
                // Starts from the raw input each pass, so history lives only inside
                // Extra3_Filters_Axis5.
                Extra3_Output_Axis5 = _Extra3_Input;
                // The dead-zone value is read from its field on every pass, so changing it takes
                // effect on the next pass.
                Extra3_Output_Axis5 = Extra3_Filters_Axis5.DeadZone(Extra3_Output_Axis5, Extra3_Filter_DeadZone_Axis5);
                Extra3_Output_Axis5 = Extra3_Filters_Axis5.Washout_SetGet(Extra3_Output_Axis5);
                // Runs on every pass even when Start armed plain washout or nothing, after
                // Washout_SetGet.
                Extra3_Output_Axis5 = Extra3_Filters_Axis5.WashoutTractionLoss_SetGet(Extra3_Output_Axis5);
                Extra3_Output_Axis5 = Extra3_Filters_Axis5.Smoothing(Extra3_Output_Axis5);

                // _OutputExtra3_Axis5 receives only the finished value of each pass.
                // Extra3_Output_Axis5 holds partial results.
                _OutputExtra3_Axis5 = Extra3_Output_Axis5;
                // Pause of about a millisecond or more between passes, depending on the system
                // timer.
                System.Threading.Thread.Sleep(1);
            }
        }
        /// <summary>
        /// Same procedure as axis 1, using the axis 6 DOF slots and the axis 6 filter fields.
        /// </summary>
        private void Start_OutputExtra3_Axis6()
        {
            // A fresh filter object for axis 6, so no smoothing or washout state carries over from
            // a previous start.
            Extra3_Filters_Axis6 = new Cls_Filters();

            // The first axis 6 slot named "Extra3" wins. If none matches, the previous values are
            // kept.
            if ("Extra3" == MyForm._AxisAssignments._Axis6DOF1)
            {
                // The five settings are copied together from the first matching axis 6 slot.
                // Example: with only _Axis6DOF6 holding "Extra3", all five checks fail until the
                // last one, and the DOF6 values are used.
                Extra3_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis6DOF2)
            {
                Extra3_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis6DOF3)
            {
                Extra3_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis6DOF4)
            {
                Extra3_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis6DOF5)
            {
                Extra3_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
            }
            else if ("Extra3" == MyForm._AxisAssignments._Axis6DOF6)
            {
                Extra3_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
                Extra3_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
                Extra3_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
                Extra3_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
                Extra3_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
            }

            // Exactly one washout mode or none is armed. A zero gain lets a nonzero traction-loss
            // value arm traction-loss washout.
            if (Extra3_Filter_WashoutGain_Axis6 != 0)
            {
                Extra3_Filters_Axis6.StartWashout(Extra3_Filter_WashoutGain_Axis6, Extra3_Filter_WashoutReturn_Axis6);
            }
            else if (Extra3_Filter_TractionLoss_Axis6 != 0)
            {
                Extra3_Filters_Axis6.StartWashout_TractionLoss(Extra3_Filter_TractionLoss_Axis6);
            }

            // Smoothing is armed on its own, for any nonzero value.
            if (Extra3_Filter_Smoothing_Axis6 != 0)
            {
                Extra3_Filters_Axis6.Smoothing_Start(Extra3_Filter_Smoothing_Axis6);
            }
            // Set before the thread starts so the first check passes. The same flag governs all
            // six axis loops.
            Output_Calulations_Running = true;

            // Launches the axis 6 loop. No reference is kept, so only clearing the flag ends it.
            var oThread = new System.Threading.Thread(new System.Threading.ThreadStart(OutputExtra3_Axis6));
            oThread.IsBackground = true;
            oThread.Start();
        }

        /// <summary>
        /// Axis 6 loop, with the same stage order and its own filter state. It stops when the
        /// shared flag is cleared.
        /// </summary>
        private void OutputExtra3_Axis6()
        {
            while (Output_Calulations_Running)
            {
                // Each pass begins again from the shared raw input, which every axis loop reads.
                Extra3_Output_Axis6 = _Extra3_Input;
                // The axis 6 dead-zone field is read on every pass.
                Extra3_Output_Axis6 = Extra3_Filters_Axis6.DeadZone(Extra3_Output_Axis6, Extra3_Filter_DeadZone_Axis6);
                Extra3_Output_Axis6 = Extra3_Filters_Axis6.Washout_SetGet(Extra3_Output_Axis6);
                // Called every pass, after Washout_SetGet, whichever washout mode Start armed.
                Extra3_Output_Axis6 = Extra3_Filters_Axis6.WashoutTractionLoss_SetGet(Extra3_Output_Axis6);
                Extra3_Output_Axis6 = Extra3_Filters_Axis6.Smoothing(Extra3_Output_Axis6);

                // The published axis 6 value is written only after smoothing.
                _OutputExtra3_Axis6 = Extra3_Output_Axis6;
                // Limits the loop to about one pass per millisecond at most.
                System.Threading.Thread.Sleep(1);
            }
        }
    }

}
