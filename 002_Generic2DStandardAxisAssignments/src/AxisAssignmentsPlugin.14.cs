/*
 * Runs a background filter loop for the value named "Extra2" on each of axes 3, 4, 5 and 6, with
 * one start method and one loop method per axis. Each start method searches that axis's six DOF
 * slots for "Extra2" and copies that slot's dead zone, washout, washout return, smoothing and
 * traction loss settings into per-axis fields. It then starts the matching stages on a new
 * Cls_Filters instance and launches a background thread. That thread filters the shared
 * _Extra2_Input value in a fixed order and publishes it to the axis's _OutputExtra2 field. All
 * four loops share the single Output_Calulations_Running flag, so clearing it stops every one of
 * them.
 */
using System.Threading;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        /// <summary>
        /// Configures the filters for Extra2 on axis 3 and starts its loop thread. It must run
        /// before OutputExtra2_Axis3, because the loop reads the filter object and settings that
        /// are stored here.
        /// </summary>
        void Start_OutputExtra2_Axis3()
        {
            // A fresh Cls_Filters is made on every call, so washout and smoothing state from an
            // earlier run is not carried over. Any loop already running reads this field on each
            // pass, so it switches to the new instance.
            Extra2_Filters_Axis3 = new Cls_Filters();

            // The else-if chain means the first slot holding "Extra2" wins. For example, if DOF2
            // and DOF5 both hold it, only the DOF2 settings are used. The == comparison is ordinal
            // and case-sensitive, and a null slot simply fails to match. If no slot matches, the
            // five settings fields keep their earlier values, or their defaults if they were never
            // assigned.
            if (MyForm._AxisAssignments._Axis3DOF1 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF2 == "Extra2")
            {
                // Reached only when DOF1 is not "Extra2". All five settings come from the same
                // slot, so they stay consistent with each other.
                Extra2_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF3 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF4 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF5 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF6 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
            }

            // A nonzero washout gain takes priority over traction loss. With gain 2 and traction
            // loss 5, only StartWashout runs. With gain 0 and traction loss 5, only
            // StartWashout_TractionLoss runs. With both at 0, neither stage is started.
            if (Extra2_Filter_WashoutGain_Axis3 != 0)
            {
                Extra2_Filters_Axis3.StartWashout(Extra2_Filter_WashoutGain_Axis3, Extra2_Filter_WashoutReturn_Axis3);// Start Up The Washout Filter
            }
            else if (Extra2_Filter_TractionLoss_Axis3 != 0)
            {
                Extra2_Filters_Axis3.StartWashout_TractionLoss(Extra2_Filter_TractionLoss_Axis3);
            }

            // Smoothing is set up separately from the washout choice, so it can be combined with
            // either washout mode. A value of 0 leaves it unstarted.
            if (Extra2_Filter_Smoothing_Axis3 != 0)
            {
                Extra2_Filters_Axis3.Smoothing_Start(Extra2_Filter_Smoothing_Axis3);
            }

            // The flag is set before the thread starts, so the loop's first check sees true.
            // Because the flag is shared with the other axes, starting this axis also re-enables
            // any stopped loop whose thread is still alive.
            Output_Calulations_Running = true;

            // As a background thread, it does not keep the process alive at exit. The Thread
            // reference is local and is never joined, so the loop ends only when
            // Output_Calulations_Running becomes false. Each call starts one more thread.
            Thread Output_Calulations_Thread = new Thread(OutputExtra2_Axis3) { IsBackground = true };
            Output_Calulations_Thread.Start();
        }

        /// <summary>
        /// Loop body for axis 3. It recomputes the filtered output from the latest _Extra2_Input on
        /// every pass until the shared flag is cleared.
        /// </summary>
        void OutputExtra2_Axis3()
        {
            // The flag is checked once per pass, so a stop request takes effect only after the
            // current pass and its sleep have finished.
            while (Output_Calulations_Running == true)
            {
                // The input is copied into the working field first, so every stage below works on
                // one value per pass even if _Extra2_Input changes in the meantime.
                Extra2_Output_Axis3 = _Extra2_Input;

                // The dead zone is applied before washout, so small inputs inside the zone are
                // removed before they can feed the washout state.
                Extra2_Output_Axis3 = Extra2_Filters_Axis3.DeadZone(Extra2_Output_Axis3, Extra2_Filter_DeadZone_Axis3);

                // Both washout stages are called on every pass, whichever one was started during
                // setup. Each result is passed into the next call, so the order of the calls sets
                // how the stages combine.
                Extra2_Output_Axis3 = Extra2_Filters_Axis3.Washout_SetGet(Extra2_Output_Axis3);

                Extra2_Output_Axis3 = Extra2_Filters_Axis3.WashoutTractionLoss_SetGet(Extra2_Output_Axis3);

                // Smoothing runs last, so it softens the output of the washout stages rather than
                // the raw input.
                Extra2_Output_Axis3 = Extra2_Filters_Axis3.Smoothing(Extra2_Output_Axis3);

                // The output is published only after every stage has finished, so readers of
                // _OutputExtra2_Axis3 never see a partly filtered value.
                _OutputExtra2_Axis3 = Extra2_Output_Axis3;

                // Sleeping for at least one millisecond keeps this loop from spinning a core. The
                // real interval depends on the system timer and can be longer.
                Thread.Sleep(1);

            }
        }

        /// <summary>
        /// Configures Extra2 for axis 4 in the same way as axis 3, but it reads only the Axis4
        /// slots and fills only the Axis4 fields and filter object.
        /// </summary>
        void Start_OutputExtra2_Axis4()
        {
            // A new filter instance is created here, which resets this axis's washout and
            // smoothing state on every start.
            Extra2_Filters_Axis4 = new Cls_Filters();

            // The first Axis4 DOF slot equal to "Extra2" supplies the settings. Later matching
            // slots are ignored, and if nothing matches, the earlier field values remain.
            if (MyForm._AxisAssignments._Axis4DOF1 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF2 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF3 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF4 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF5 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF6 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
            }

            // Washout gain wins over traction loss here as well, so the traction loss stage starts
            // only when the gain is exactly 0.
            if (Extra2_Filter_WashoutGain_Axis4 != 0)
            {
                Extra2_Filters_Axis4.StartWashout(Extra2_Filter_WashoutGain_Axis4, Extra2_Filter_WashoutReturn_Axis4);// Start Up The Washout Filter
            }
            else if (Extra2_Filter_TractionLoss_Axis4 != 0)
            {
                Extra2_Filters_Axis4.StartWashout_TractionLoss(Extra2_Filter_TractionLoss_Axis4);
            }

            // Smoothing is started independently of the washout choice and only when its value is
            // nonzero.
            if (Extra2_Filter_Smoothing_Axis4 != 0)
            {
                Extra2_Filters_Axis4.Smoothing_Start(Extra2_Filter_Smoothing_Axis4);
            }

            // Setting the shared flag here also affects the loops of axes 3, 5 and 6.
            Output_Calulations_Running = true;

            // This starts a separate background thread for axis 4, so a second call leaves two
            // loops writing the same output field.
            Thread Output_Calulations_Thread = new Thread(OutputExtra2_Axis4) { IsBackground = true };
            Output_Calulations_Thread.Start();
        }

        /// <summary>
        /// Filters the same _Extra2_Input as the other axes, but with axis 4's own settings and
        /// filter state. The axes can therefore produce different outputs from one input.
        /// </summary>
        void OutputExtra2_Axis4()
        {
            // The loop keeps running while the shared flag is true, and the flag is checked once
            // per pass.
            while (Output_Calulations_Running == true)
            {
                Extra2_Output_Axis4 = _Extra2_Input;

                // The stages run in a fixed order: dead zone, washout, traction loss washout, then
                // smoothing. Each one takes the previous result.
                Extra2_Output_Axis4 = Extra2_Filters_Axis4.DeadZone(Extra2_Output_Axis4, Extra2_Filter_DeadZone_Axis4);

                Extra2_Output_Axis4 = Extra2_Filters_Axis4.Washout_SetGet(Extra2_Output_Axis4);

                Extra2_Output_Axis4 = Extra2_Filters_Axis4.WashoutTractionLoss_SetGet(Extra2_Output_Axis4);

                Extra2_Output_Axis4 = Extra2_Filters_Axis4.Smoothing(Extra2_Output_Axis4);

                // Each pass overwrites the published value, so a reader sees only the newest
                // result and earlier values are lost.
                _OutputExtra2_Axis4 = Extra2_Output_Axis4;

                // The one-millisecond sleep sets the minimum time between updates.
                Thread.Sleep(1);

            }
        }

        /// <summary>
        /// Sets up axis 5 in the same way as axes 3 and 4, reading the Axis5 DOF slots and filling
        /// the Axis5 fields.
        /// </summary>
        void Start_OutputExtra2_Axis5()
        {
            // Replacing the filter object discards the state built up by any earlier axis 5 run.
            Extra2_Filters_Axis5 = new Cls_Filters();

            // DOF1 is checked first and DOF6 last, and the first slot equal to "Extra2" decides
            // which settings are copied.
            if (MyForm._AxisAssignments._Axis5DOF1 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF2 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF3 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF4 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF5 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF6 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
            }

            // Only one washout mode is started, and a nonzero gain takes precedence over a nonzero
            // traction loss.
            if (Extra2_Filter_WashoutGain_Axis5 != 0)
            {
                Extra2_Filters_Axis5.StartWashout(Extra2_Filter_WashoutGain_Axis5, Extra2_Filter_WashoutReturn_Axis5);// Start Up The Washout Filter
            }
            else if (Extra2_Filter_TractionLoss_Axis5 != 0)
            {
                Extra2_Filters_Axis5.StartWashout_TractionLoss(Extra2_Filter_TractionLoss_Axis5);
            }

            // A smoothing value of 0 leaves the stage unstarted. Smoothing is still called on
            // every pass of the loop.
            if (Extra2_Filter_Smoothing_Axis5 != 0)
            {
                Extra2_Filters_Axis5.Smoothing_Start(Extra2_Filter_Smoothing_Axis5);
            }

            // This flag is shared by all four loops, so setting it true here affects the others
            // too.
            Output_Calulations_Running = true;

            // The loop runs on its own background thread so that the caller returns right away.
            Thread Output_Calulations_Thread = new Thread(OutputExtra2_Axis5) { IsBackground = true };
            Output_Calulations_Thread.Start();
        }

        /// <summary>
        /// Loop for axis 5. It runs the same stage order as the other axes on the shared input.
        /// </summary>
        void OutputExtra2_Axis5()
        {
            while (Output_Calulations_Running == true)
            {
                Extra2_Output_Axis5 = _Extra2_Input;

                // The dead zone uses the axis 5 setting that was captured at start time, and later
                // changes to the form's slot settings are not picked up until the next start.
                Extra2_Output_Axis5 = Extra2_Filters_Axis5.DeadZone(Extra2_Output_Axis5, Extra2_Filter_DeadZone_Axis5);

                Extra2_Output_Axis5 = Extra2_Filters_Axis5.Washout_SetGet(Extra2_Output_Axis5);

                Extra2_Output_Axis5 = Extra2_Filters_Axis5.WashoutTractionLoss_SetGet(Extra2_Output_Axis5);

                Extra2_Output_Axis5 = Extra2_Filters_Axis5.Smoothing(Extra2_Output_Axis5);

                // Publishes the fully filtered axis 5 value for readers of _OutputExtra2_Axis5.
                _OutputExtra2_Axis5 = Extra2_Output_Axis5;

                // Sleeps for at least one millisecond before the next pass.
                Thread.Sleep(1);

            }
        }

        /// <summary>
        /// Sets up axis 6 in the same way as the other axes, reading the Axis6 DOF slots and
        /// filling the Axis6 fields.
        /// </summary>
        void Start_OutputExtra2_Axis6()
        {
            // Each start makes a new filter instance for axis 6, so washout and smoothing begin
            // from fresh state.
            Extra2_Filters_Axis6 = new Cls_Filters();

            // The first Axis6 slot holding "Extra2" supplies all five settings. If no slot holds
            // it, the previous values are used.
            if (MyForm._AxisAssignments._Axis6DOF1 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF2 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF3 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF4 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF5 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF6 == "Extra2")
            {
                Extra2_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
                Extra2_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
                Extra2_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
                Extra2_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
                Extra2_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
            }

            // Washout with its return setting is chosen when the gain is nonzero. Traction loss is
            // used only when the gain is 0 and the traction loss value is nonzero.
            if (Extra2_Filter_WashoutGain_Axis6 != 0)
            {
                Extra2_Filters_Axis6.StartWashout(Extra2_Filter_WashoutGain_Axis6, Extra2_Filter_WashoutReturn_Axis6);// Start Up The Washout Filter
            }
            else if (Extra2_Filter_TractionLoss_Axis6 != 0)
            {
                Extra2_Filters_Axis6.StartWashout_TractionLoss(Extra2_Filter_TractionLoss_Axis6);
            }

            // Smoothing is started only for a nonzero value.
            if (Extra2_Filter_Smoothing_Axis6 != 0)
            {
                Extra2_Filters_Axis6.Smoothing_Start(Extra2_Filter_Smoothing_Axis6);
            }

            // Because the flag is shared, starting axis 6 also keeps any live loops of axes 3 to 5
            // running.
            Output_Calulations_Running = true;

            // A background thread runs the axis 6 loop, and each call adds another such thread.
            Thread Output_Calulations_Thread = new Thread(OutputExtra2_Axis6) { IsBackground = true };
            Output_Calulations_Thread.Start();
        }

        /// <summary>
        /// Loop for axis 6. It repeats the input, dead zone, washout, traction loss, smoothing and
        /// publish sequence until the shared flag is false.
        /// </summary>
        void OutputExtra2_Axis6()
        {
            while (Output_Calulations_Running == true)
            {
                // Reads the shared input, which is the same value that the axis 3, 4 and 5 loops
                // read.
                Extra2_Output_Axis6 = _Extra2_Input;

                Extra2_Output_Axis6 = Extra2_Filters_Axis6.DeadZone(Extra2_Output_Axis6, Extra2_Filter_DeadZone_Axis6);

                Extra2_Output_Axis6 = Extra2_Filters_Axis6.Washout_SetGet(Extra2_Output_Axis6);

                Extra2_Output_Axis6 = Extra2_Filters_Axis6.WashoutTractionLoss_SetGet(Extra2_Output_Axis6);

                Extra2_Output_Axis6 = Extra2_Filters_Axis6.Smoothing(Extra2_Output_Axis6);

                // The result is written to _OutputExtra2_Axis6 once per pass, after smoothing.
                _OutputExtra2_Axis6 = Extra2_Output_Axis6;

                // The sleep of at least one millisecond limits how fast this loop runs and how
                // often the flag is checked.
                Thread.Sleep(1);

            }
        }
    }
}
