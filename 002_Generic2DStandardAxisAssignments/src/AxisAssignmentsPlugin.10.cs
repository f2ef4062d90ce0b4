/*
 * Runs a filter pipeline for the Sway and Surge inputs on four motion axes, one background thread
 * per axis-and-DOF pair. Each Start_ method makes a new Cls_Filters object and copies the filter
 * settings for the DOF slot that holds the matching name. It starts the washout or traction-loss
 * stage and the smoothing stage that the copied settings enable, then raises the shared
 * Output_Calulations_Running flag and launches the matching Output method on a new thread. That
 * loop reads the shared input field, passes it through dead zone, washout, traction loss and
 * smoothing in that order, and publishes the result to an _Output field. All four loops read the
 * same flag, so clearing it stops every one of them.
 */
using System.Threading;
using System.Windows.Forms;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        // DOF: SWAY, SURGE

        //-----------------------------------------------------------------------------------------
        // Sway
        //-----------------------------------------------------------------------------------------
        //*** OUTPUT Sway Axis5 ***
        private void Start_OutputSway_Axis5()
        {
            // A fresh Cls_Filters object is made on every start, so any filter state left from an
            // earlier run on this axis is dropped before the new settings are applied.
            Sway_Filters_Axis5 = new Cls_Filters();

            // Slots DOF1 to DOF6 are checked in order and only the first slot named "Sway" is
            // used; if two slots both say "Sway", the lower-numbered one wins. If none matches,
            // the five Sway_Filter_*_Axis5 fields keep whatever values they already held. Example:
            // DOF1 = "Pitch", DOF2 = "Sway" copies the DOF2 settings.
            if (MyForm._AxisAssignments._Axis5DOF1 == "Sway") {
                Sway_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis5DOF2 == "Sway") {
                Sway_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis5DOF3 == "Sway") {
                Sway_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis5DOF4 == "Sway") {
                Sway_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis5DOF5 == "Sway") {
                Sway_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis5DOF6 == "Sway") {
                Sway_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
            }

            // Washout and traction loss are alternatives: when both a washout gain and a
            // traction-loss value are non-zero, only StartWashout is called and the traction-loss
            // value is ignored at start-up.
            if (Sway_Filter_WashoutGain_Axis5 != 0) // Start the washout filter if set
            {
                // The return setting is passed with the gain, so it only takes effect on this path
                // and not on the traction-loss path.
                Sway_Filters_Axis5.StartWashout(Sway_Filter_WashoutGain_Axis5, Sway_Filter_WashoutReturn_Axis5);
            } else if (Sway_Filter_TractionLoss_Axis5 != 0) // Start the TractionLoss filter if set
              {
                Sway_Filters_Axis5.StartWashout_TractionLoss(Sway_Filter_TractionLoss_Axis5);
            }
            // Smoothing is checked on its own, so it can be combined with either washout stage.
            // Example: gain 0, traction loss 3, smoothing 5 leads to StartWashout_TractionLoss(3)
            // and then Smoothing_Start(5).
            if (Sway_Filter_Smoothing_Axis5 != 0)// Start the smoothing filter if set
            {
                Sway_Filters_Axis5.Smoothing_Start(Sway_Filter_Smoothing_Axis5);
            }

            // The flag is set before the thread starts so the loop's first while test finds it
            // true and does not exit at once; this flag is shared by every axis loop in the class.
            Output_Calulations_Running = true;
            // As a background thread, the loop does not keep the process alive on its own when
            // foreground threads end.
            new Thread(new ThreadStart(OutputSway_Axis5)) { IsBackground = true }.Start();
        }
        /// <summary>
        /// Worker loop for axis 5 Sway. Each pass takes the current input, runs it through the
        /// filter object configured by Start_OutputSway_Axis5, and stores the result where other
        /// code can read it.
        /// </summary>
        private void OutputSway_Axis5()
        {
            // Re-checked once per pass, so setting Output_Calulations_Running to false ends this
            // loop and every other output loop in the class, each after it finishes its current
            // pass.
            while (Output_Calulations_Running)
            {
                // _Sway_Input is read once per pass and copied into the working value, so every
                // stage in this pass sees the same sample even if the input changes meanwhile.
                Sway_Output_Axis5 = _Sway_Input;
                //DeadZone  
                Sway_Output_Axis5 = Sway_Filters_Axis5.DeadZone(Sway_Output_Axis5, Sway_Filter_DeadZone_Axis5);
                // Washout 
                Sway_Output_Axis5 = Sway_Filters_Axis5.Washout_SetGet(Sway_Output_Axis5);
                // Traction loss
                Sway_Output_Axis5 = Sway_Filters_Axis5.WashoutTractionLoss_SetGet(Sway_Output_Axis5);
                // Smoothing 
                Sway_Output_Axis5 = Sway_Filters_Axis5.Smoothing(Sway_Output_Axis5);

                // Only the finished value is written to the output field, so readers of
                // _OutputSway_Axis5 see a fully filtered sample rather than an intermediate stage.
                _OutputSway_Axis5 = Sway_Output_Axis5; // OUTPUT
                // Pauses the thread for at least a millisecond on each pass, so the loop does not
                // spin a CPU core at full speed.
                Thread.Sleep(1);
            }
        }
        //*** OUTPUT Sway Axis6 ***
        private void Start_OutputSway_Axis6()
        {
            // Same set-up as axis 5 but for axis 6, with its own Cls_Filters instance so the two
            // Sway axes keep separate filter state while sharing the same input.
            Sway_Filters_Axis6 = new Cls_Filters();

            // First match wins across DOF1 to DOF6; with no "Sway" slot on axis 6, the Axis6
            // fields keep their earlier values.
            if (MyForm._AxisAssignments._Axis6DOF1 == "Sway") {
                Sway_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis6DOF2 == "Sway") {
                Sway_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis6DOF3 == "Sway") {
                Sway_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis6DOF4 == "Sway") {
                Sway_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis6DOF5 == "Sway") {
                Sway_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis6DOF6 == "Sway") {
                Sway_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
            }

            // A non-zero washout gain takes priority; the traction-loss stage is started only when
            // the gain is exactly zero.
            if (Sway_Filter_WashoutGain_Axis6 != 0)
            {
                Sway_Filters_Axis6.StartWashout(Sway_Filter_WashoutGain_Axis6, Sway_Filter_WashoutReturn_Axis6);
            } else if (Sway_Filter_TractionLoss_Axis6 != 0) {
                Sway_Filters_Axis6.StartWashout_TractionLoss(Sway_Filter_TractionLoss_Axis6);
            }
            // Smoothing is started independently of the washout choice above.
            if (Sway_Filter_Smoothing_Axis6 != 0) {
                Sway_Filters_Axis6.Smoothing_Start(Sway_Filter_Smoothing_Axis6);
            }

            // Setting the shared flag here also allows loops stopped earlier on other axes to run
            // again if they are restarted.
            Output_Calulations_Running = true;
            // Each call starts a new thread running OutputSway_Axis6.
            new Thread(new ThreadStart(OutputSway_Axis6)) { IsBackground = true }.Start();
        }
        /// <summary>
        /// Worker loop for axis 6 Sway, reading the same _Sway_Input as axis 5 but filtering it
        /// with axis 6's own settings.
        /// </summary>
        private void OutputSway_Axis6()
        {
            while (Output_Calulations_Running)
            {
                // Input is sampled once at the top of each pass.
                Sway_Output_Axis6 = _Sway_Input;
                //DeadZone  
                Sway_Output_Axis6 = Sway_Filters_Axis6.DeadZone(Sway_Output_Axis6, Sway_Filter_DeadZone_Axis6);
                // Washout 
                Sway_Output_Axis6 = Sway_Filters_Axis6.Washout_SetGet(Sway_Output_Axis6);
                // Traction loss
                Sway_Output_Axis6 = Sway_Filters_Axis6.WashoutTractionLoss_SetGet(Sway_Output_Axis6);
                // Smoothing 
                Sway_Output_Axis6 = Sway_Filters_Axis6.Smoothing(Sway_Output_Axis6);

                // The published value for axis 6, updated once per pass.
                _OutputSway_Axis6 = Sway_Output_Axis6; // OUTPUT
                // About one pass per millisecond at most, limited by the sleep.
                Thread.Sleep(1);
            }
        }



        //-----------------------------------------------------------------------------------------
        // Surge
        //-----------------------------------------------------------------------------------------
        //*** OUTPUT Surge_Axis1 ***
        private void Start_OutputSurge_Axis1()
        {
            // New filter object for axis 1 Surge, so earlier washout or smoothing state on this
            // axis is discarded.
            Surge_Filters_Axis1 = new Cls_Filters();

            // Scans axis 1's DOF slots for "Surge"; the comparison is an exact string match, so a
            // slot holding a name with different letter case is not selected. Only the first
            // matching slot's five settings are copied.
            if (MyForm._AxisAssignments._Axis1DOF1 == "Surge") {
                Surge_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF2 == "Surge") {
                Surge_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF3 == "Surge") {
                Surge_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF4 == "Surge") {
                Surge_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF5 == "Surge") {
                Surge_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF6 == "Surge") {
                Surge_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
            }

            // A washout gain other than zero starts washout with its return setting; otherwise a
            // non-zero traction-loss value starts the traction-loss stage; with both at zero
            // neither stage is started.
            if (Surge_Filter_WashoutGain_Axis1 != 0)
            {
                Surge_Filters_Axis1.StartWashout(Surge_Filter_WashoutGain_Axis1, Surge_Filter_WashoutReturn_Axis1);
            } else if (Surge_Filter_TractionLoss_Axis1 != 0) {
                Surge_Filters_Axis1.StartWashout_TractionLoss(Surge_Filter_TractionLoss_Axis1);
            }
            // A smoothing value of zero leaves Smoothing_Start uncalled, yet the loop still passes
            // every sample through Smoothing.
            if (Surge_Filter_Smoothing_Axis1 != 0) {
                Surge_Filters_Axis1.Smoothing_Start(Surge_Filter_Smoothing_Axis1);
            }

            // Raises the shared running flag that all output loops test.
            Output_Calulations_Running = true;
            // Launches the axis 1 Surge loop on a background thread.
            new Thread(new ThreadStart(OutputSurge_Axis1)) { IsBackground = true }.Start();
        }
        /// <summary>
        /// Worker loop for axis 1 Surge, using the same four-stage order as the Sway loops.
        /// </summary>
        private void OutputSurge_Axis1()
        {
            while (Output_Calulations_Running)
            {
                // _Surge_Input is read once and the copy is carried through every stage of this
                // pass.
                Surge_Output_Axis1 = _Surge_Input;
                //DeadZone    
                Surge_Output_Axis1 = Surge_Filters_Axis1.DeadZone(Surge_Output_Axis1, Surge_Filter_DeadZone_Axis1);
                // Washout 
                Surge_Output_Axis1 = Surge_Filters_Axis1.Washout_SetGet(Surge_Output_Axis1);
                // Traction loss
                Surge_Output_Axis1 = Surge_Filters_Axis1.WashoutTractionLoss_SetGet(Surge_Output_Axis1);
                // Smoothing 
                Surge_Output_Axis1 = Surge_Filters_Axis1.Smoothing(Surge_Output_Axis1);

                // Only the final stage's result is published for axis 1.
                _OutputSurge_Axis1 = Surge_Output_Axis1; // OUTPUT
                // Pauses the loop for at least a millisecond between passes.
                Thread.Sleep(1);
            }
        }
        //*** OUTPUT Surge_Axis2 ***
        private void Start_OutputSurge_Axis2()
        {
            // Separate Cls_Filters instance for axis 2 Surge, independent of axis 1 even though
            // both read _Surge_Input.
            Surge_Filters_Axis2 = new Cls_Filters();

            // Same first-match scan over DOF1 to DOF6 as the other axes; the Axis2 fields are left
            // unchanged if no slot is named "Surge".
            if (MyForm._AxisAssignments._Axis2DOF1 == "Surge") {
                Surge_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF2 == "Surge") {
                Surge_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF3 == "Surge") {
                Surge_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF4 == "Surge") {
                Surge_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF5 == "Surge") {
                Surge_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF6 == "Surge") {
                Surge_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
            }

            // The gain takes precedence over traction loss; only one of the two washout stages is
            // started for axis 2.
            if (Surge_Filter_WashoutGain_Axis2 != 0)
            {
                Surge_Filters_Axis2.StartWashout(Surge_Filter_WashoutGain_Axis2, Surge_Filter_WashoutReturn_Axis2);
            } else if (Surge_Filter_TractionLoss_Axis2 != 0) {
                Surge_Filters_Axis2.StartWashout_TractionLoss(Surge_Filter_TractionLoss_Axis2);
            }
            // Smoothing is enabled on its own when its setting is non-zero.
            if (Surge_Filter_Smoothing_Axis2 != 0) {
                Surge_Filters_Axis2.Smoothing_Start(Surge_Filter_Smoothing_Axis2);
            }

            // Setting the shared flag to true lets this and any other stopped loop run again once
            // their threads start.
            Output_Calulations_Running = true;
            // Starts OutputSurge_Axis2 on a new background thread.
            new Thread(new ThreadStart(OutputSurge_Axis2)) { IsBackground = true }.Start();
        }
        /// <summary>
        /// Worker loop for axis 2 Surge: the same steps as axis 1, applied with axis 2's own filter
        /// object and settings.
        /// </summary>
        private void OutputSurge_Axis2()
        {
            while (Output_Calulations_Running)
            {
                // One input sample per pass, copied before filtering begins.
                Surge_Output_Axis2 = _Surge_Input;
                //DeadZone    
                Surge_Output_Axis2 = Surge_Filters_Axis2.DeadZone(Surge_Output_Axis2, Surge_Filter_DeadZone_Axis2);
                // Washout 
                Surge_Output_Axis2 = Surge_Filters_Axis2.Washout_SetGet(Surge_Output_Axis2);
                // Traction loss
                Surge_Output_Axis2 = Surge_Filters_Axis2.WashoutTractionLoss_SetGet(Surge_Output_Axis2);
                // Smoothing 
                Surge_Output_Axis2 = Surge_Filters_Axis2.Smoothing(Surge_Output_Axis2);

                // Publishes axis 2's filtered Surge value.
                _OutputSurge_Axis2 = Surge_Output_Axis2; // OUTPUT
                // Throttles the loop to at most about one pass per millisecond until the shared
                // flag is cleared.
                Thread.Sleep(1);
            }
        }
    }
}
