/*
 * Drives the Sway motion value through a per-axis filter chain for up to four output axes, each
 * with a matching pair of methods. A Start method builds a fresh Cls_Filters object, copies that
 * axis's filter settings from the first DOF slot named "Sway", arms the washout and smoothing
 * stages that have nonzero settings, then launches a background thread. That thread repeatedly
 * reads the shared _Sway_Input, runs it through dead zone, washout, traction-loss washout and
 * smoothing, and publishes the result to the axis's _OutputSway field. All four loops share the
 * Output_Calulations_Running flag, so clearing it stops every one of them.
 */
using System.Windows.Forms;
using System.Threading;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        /// <summary>
        /// Prepares axis 1 and starts its worker thread; this must run before OutputSway_Axis1,
        /// because the worker dereferences Sway_Filters_Axis1 on its first pass.
        /// </summary>
        private void Start_OutputSway_Axis1() 
        {
            // A new filter object is created on every call, so any washout or smoothing state
            // built up by an earlier run is not carried into this one.
            Sway_Filters_Axis1 = new Cls_Filters();

            // The slots are checked in order from DOF1 to DOF6, and the first slot named
            // "Sway" wins; any later duplicate is ignored. The match is case-sensitive: "sway"
            // does not match.
            if (MyForm._AxisAssignments._Axis1DOF1 == "Sway") 
            {
                // If none of the six slots holds "Sway", none of these five assignments runs, and
                // the fields keep whatever values they held before this call (their defaults if
                // never set). Example: DOF1 = "Heave", DOF2 = "Sway", DOF5 = "Sway" selects the
                // DOF2 settings, and DOF5 is never read.
                Sway_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF2 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF3 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF4 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF5 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis1DOF6 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
            }

            // Washout and traction-loss washout are mutually exclusive at start-up: a nonzero
            // washout gain wins, and the traction-loss setting is only used when the gain is
            // exactly zero. Example: gain 2 with traction loss 5 calls only StartWashout(2,
            // return); gain 0 with traction loss 5 calls only StartWashout_TractionLoss(5); both
            // zero arms neither.
            if (Sway_Filter_WashoutGain_Axis1 != 0) 
            {
                // The washout return value is passed only here, so it has an effect only when the
                // washout gain is nonzero.
                Sway_Filters_Axis1.StartWashout(Sway_Filter_WashoutGain_Axis1, Sway_Filter_WashoutReturn_Axis1);
            } else if (Sway_Filter_TractionLoss_Axis1 != 0) 
            {
                // Reached only when the washout gain is zero and the traction-loss setting is
                // nonzero.
                Sway_Filters_Axis1.StartWashout_TractionLoss(Sway_Filter_TractionLoss_Axis1);
            }
            // Smoothing is armed independently of the washout choice above, so it can be combined
            // with either washout mode or with neither.
            if (Sway_Filter_Smoothing_Axis1 != 0) 
            {
                Sway_Filters_Axis1.Smoothing_Start(Sway_Filter_Smoothing_Axis1);
            }

            // The flag is set before the thread starts so the worker's first loop check sees true;
            // it is the same flag read by all four workers, so this also keeps the other axes'
            // loops running.
            Output_Calulations_Running = true;
            // Each call starts a new thread; the local variable is the only reference kept, so
            // this code never joins the thread later, and the flag is the only way it is stopped.
            var Output_Recalculation_Thread = new Thread(OutputSway_Axis1);
            // As a background thread it does not keep the process alive once the foreground
            // threads have ended.
            Output_Recalculation_Thread.IsBackground = true;
            Output_Recalculation_Thread.Start();
        }

        /// <summary>
        /// Worker loop for axis 1. Each pass takes the current input, applies the four stages in a
        /// fixed order, and publishes the result.
        /// </summary>
        private void OutputSway_Axis1()
        {
            // Checked once per pass, so after the flag is cleared the loop finishes the pass in
            // progress, including its publish, before it exits.
            while (Output_Calulations_Running) 
            {
                // Read afresh each pass, so whatever value the producer last wrote is the one
                // filtered; values written between two passes are not seen.
                Sway_Output_Axis1 = _Sway_Input;

                // The dead zone runs first so that washout and smoothing work on the value after
                // small inputs have been treated; the threshold is passed on every call rather
                // than stored when the filter is started.
                Sway_Output_Axis1 = Sway_Filters_Axis1.DeadZone(Sway_Output_Axis1, Sway_Filter_DeadZone_Axis1);

                // Called every pass whether or not StartWashout ran in the Start method; its
                // result feeds the traction-loss stage.
                Sway_Output_Axis1 = Sway_Filters_Axis1.Washout_SetGet(Sway_Output_Axis1);

                // Also called every pass, in a fixed order after the ordinary washout, even though
                // at most one of the two was armed at start-up.
                Sway_Output_Axis1 = Sway_Filters_Axis1.WashoutTractionLoss_SetGet(Sway_Output_Axis1);

                // Smoothing comes last, so it smooths the washed-out signal rather than the raw
                // input.
                Sway_Output_Axis1 = Sway_Filters_Axis1.Smoothing(Sway_Output_Axis1);

                // Only the finished value is published here; Sway_Output_Axis1 holds partial
                // results during the pass, so readers should use _OutputSway_Axis1.
                _OutputSway_Axis1 = Sway_Output_Axis1;

                // Pauses for at least a millisecond each pass, so the loop does not spin
                // continuously; the actual rate also depends on the system timer resolution.
                System.Threading.Thread.Sleep(1);
            }
        }

        /// <summary>
        /// Same set-up as axis 1, but it reads the Axis2 slot names and settings and writes the
        /// Axis2 fields.
        /// </summary>
        private void Start_OutputSway_Axis2() 
        {
            // A fresh filter object for axis 2, separate from the other axes, so filter state is
            // never shared between axes.
            Sway_Filters_Axis2 = new Cls_Filters();

            // Again the first slot from DOF1 to DOF6 whose name exactly equals "Sway" supplies all
            // five settings, and if no slot matches, the Axis2 fields keep their earlier values.
            if (MyForm._AxisAssignments._Axis2DOF1 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF2 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF3 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF4 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF5 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis2DOF6 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
            }
            
            // A nonzero washout gain takes priority; traction-loss washout is armed only when the
            // gain is zero and the traction-loss value is nonzero.
            if (Sway_Filter_WashoutGain_Axis2 != 0) 
            {
                Sway_Filters_Axis2.StartWashout(Sway_Filter_WashoutGain_Axis2, Sway_Filter_WashoutReturn_Axis2);
            } else if (Sway_Filter_TractionLoss_Axis2 != 0) 
            {
                Sway_Filters_Axis2.StartWashout_TractionLoss(Sway_Filter_TractionLoss_Axis2);
            }
            // Smoothing is armed independently of the washout choice above.
            if (Sway_Filter_Smoothing_Axis2 != 0) 
            {
                Sway_Filters_Axis2.Smoothing_Start(Sway_Filter_Smoothing_Axis2);
            }

            // Shared flag: setting it here also affects the loops of the other axes, and clearing
            // it stops them all together.
            Output_Calulations_Running = true;
            var Output_Recalculation_Thread = new Thread(OutputSway_Axis2);
            Output_Recalculation_Thread.IsBackground = true;
            Output_Recalculation_Thread.Start();
        }

        /// <summary>
        /// Worker loop for axis 2, with the same stage order as axis 1 but its own filter object
        /// and settings.
        /// </summary>
        private void OutputSway_Axis2()
        {
            while (Output_Calulations_Running) 
            {
                // Every axis loop reads the same _Sway_Input, so each axis filters one common
                // input with its own settings.
                Sway_Output_Axis2 = _Sway_Input;

                // Dead zone first, using the threshold chosen in Start_OutputSway_Axis2.
                Sway_Output_Axis2 = Sway_Filters_Axis2.DeadZone(Sway_Output_Axis2, Sway_Filter_DeadZone_Axis2);

                // The washout stages run every pass, whichever of them was armed at start-up.
                Sway_Output_Axis2 = Sway_Filters_Axis2.Washout_SetGet(Sway_Output_Axis2);

                Sway_Output_Axis2 = Sway_Filters_Axis2.WashoutTractionLoss_SetGet(Sway_Output_Axis2);

                // Smoothing is applied last, to the washed-out value.
                Sway_Output_Axis2 = Sway_Filters_Axis2.Smoothing(Sway_Output_Axis2);

                // Published only after all four stages have run.
                _OutputSway_Axis2 = Sway_Output_Axis2;

                // The one-millisecond pause limits how fast the loop runs.
                System.Threading.Thread.Sleep(1);
            }
        }

        /// <summary>
        /// Set-up for axis 3: chooses its settings, arms its filters and starts its worker thread.
        /// </summary>
        private void Start_OutputSway_Axis3() 
        {
            // A separate filter object for axis 3.
            Sway_Filters_Axis3 = new Cls_Filters();

            // The first slot holding exactly "Sway" wins; with no match, the Axis3 filter fields
            // are left unchanged by this method.
            if (MyForm._AxisAssignments._Axis3DOF1 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis3DOF2 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis3DOF3 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis3DOF4 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis3DOF5 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis3DOF6 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
            }

            // Washout gain takes priority over traction loss; smoothing below is decided
            // separately.
            if (Sway_Filter_WashoutGain_Axis3 != 0) 
            {
                Sway_Filters_Axis3.StartWashout(Sway_Filter_WashoutGain_Axis3, Sway_Filter_WashoutReturn_Axis3);
            } else if (Sway_Filter_TractionLoss_Axis3 != 0) 
            {
                Sway_Filters_Axis3.StartWashout_TractionLoss(Sway_Filter_TractionLoss_Axis3);
            }
            if (Sway_Filter_Smoothing_Axis3 != 0) 
            {
                Sway_Filters_Axis3.Smoothing_Start(Sway_Filter_Smoothing_Axis3);
            }

            // Sets the flag shared by every axis worker before the new thread begins checking it.
            Output_Calulations_Running = true;
            var Output_Recalculation_Thread = new Thread(OutputSway_Axis3);
            Output_Recalculation_Thread.IsBackground = true;
            Output_Recalculation_Thread.Start();
        }

        /// <summary>
        /// Worker loop for axis 3; runs until the shared flag is cleared.
        /// </summary>
        private void OutputSway_Axis3()
        {
            while (Output_Calulations_Running) 
            {
                Sway_Output_Axis3 = _Sway_Input;

                // The same stage order as the other axes: dead zone, washout, traction-loss
                // washout, then smoothing.
                Sway_Output_Axis3 = Sway_Filters_Axis3.DeadZone(Sway_Output_Axis3, Sway_Filter_DeadZone_Axis3);

                Sway_Output_Axis3 = Sway_Filters_Axis3.Washout_SetGet(Sway_Output_Axis3);

                Sway_Output_Axis3 = Sway_Filters_Axis3.WashoutTractionLoss_SetGet(Sway_Output_Axis3);

                Sway_Output_Axis3 = Sway_Filters_Axis3.Smoothing(Sway_Output_Axis3);

                // Only the fully filtered value reaches the published axis 3 output.
                _OutputSway_Axis3 = Sway_Output_Axis3;

                // Pauses at least a millisecond each pass so the loop does not spin.
                System.Threading.Thread.Sleep(1);
            }
        }

        /// <summary>
        /// Set-up for axis 4, the last axis handled here, following the same steps as the other
        /// three.
        /// </summary>
        private void Start_OutputSway_Axis4() 
        {
            // A separate filter object for axis 4, replaced on every call.
            Sway_Filters_Axis4 = new Cls_Filters();

            // Checks the DOF slots in order from DOF1 to DOF6; later duplicates named "Sway" are
            // ignored.
            if (MyForm._AxisAssignments._Axis4DOF1 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis4DOF2 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis4DOF3 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis4DOF4 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis4DOF5 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
            } else if (MyForm._AxisAssignments._Axis4DOF6 == "Sway") 
            {
                Sway_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
                Sway_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
                Sway_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
                Sway_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
                Sway_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
            }

            // Only one washout mode is armed: the gain if it is nonzero, otherwise traction loss
            // if that is nonzero.
            if (Sway_Filter_WashoutGain_Axis4 != 0) 
            {
                Sway_Filters_Axis4.StartWashout(Sway_Filter_WashoutGain_Axis4, Sway_Filter_WashoutReturn_Axis4);
            } else if (Sway_Filter_TractionLoss_Axis4 != 0) 
            {
                Sway_Filters_Axis4.StartWashout_TractionLoss(Sway_Filter_TractionLoss_Axis4);
            }
            if (Sway_Filter_Smoothing_Axis4 != 0) 
            {
                Sway_Filters_Axis4.Smoothing_Start(Sway_Filter_Smoothing_Axis4);
            }

            // Same shared run flag as the other axes; the thread below stops only when it is
            // cleared.
            Output_Calulations_Running = true;
            var Output_Recalculation_Thread = new Thread(OutputSway_Axis4);
            Output_Recalculation_Thread.IsBackground = true;
            Output_Recalculation_Thread.Start();
        }

        /// <summary>
        /// Worker loop for axis 4: read the input, filter it, publish it, pause, repeat.
        /// </summary>
        private void OutputSway_Axis4()
        {
            while (Output_Calulations_Running) 
            {
                Sway_Output_Axis4 = _Sway_Input;

                // Dead zone first, using the threshold chosen in Start_OutputSway_Axis4.
                Sway_Output_Axis4 = Sway_Filters_Axis4.DeadZone(Sway_Output_Axis4, Sway_Filter_DeadZone_Axis4);

                Sway_Output_Axis4 = Sway_Filters_Axis4.Washout_SetGet(Sway_Output_Axis4);

                Sway_Output_Axis4 = Sway_Filters_Axis4.WashoutTractionLoss_SetGet(Sway_Output_Axis4);

                // Smoothing is applied last, to the washed-out value.
                Sway_Output_Axis4 = Sway_Filters_Axis4.Smoothing(Sway_Output_Axis4);

                // The published axis 4 value is only ever written with a fully filtered result.
                _OutputSway_Axis4 = Sway_Output_Axis4;

                // Pauses at least a millisecond per pass, like the other axis loops.
                System.Threading.Thread.Sleep(1);
            }
        }
    }
}
