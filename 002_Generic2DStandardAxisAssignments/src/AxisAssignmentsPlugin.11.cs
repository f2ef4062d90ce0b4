/*
 * Runs four background loops that turn the shared raw surge input into a filtered surge output for
 * axes 3 to 6. Each Start method creates a new filter object for its axis and reads the deadzone,
 * washout gain, washout return, smoothing and traction-loss settings from the first of that axis's
 * six DOF slots set to "Surge". It then starts whichever washout and smoothing stages have
 * non-zero settings and launches a background thread. Each thread reads _Surge_Input, applies
 * deadzone, washout, traction-loss washout and smoothing in that order, and writes the result to
 * the axis's _OutputSurge field. All four loops test the single Output_Calulations_Running flag,
 * so setting it true must come before the thread starts, and clearing it stops every loop.
 */
namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        /// <summary>
        /// Starts recalculation for _OutputSurge_Axis3.
        /// Call this function at the END of your PlugIn.Start() function.
        /// Attention: The ouput value is only updated, if the _Surge_Input variable
        /// is set first!
        /// </summary>
        private void Start_OutputSurge_Axis3()
        {
            // The loop started below reads this field on every pass, so the stages configured
            // further down must be started on this new object, not on one left over from an
            // earlier call.
            Surge_Filters_Axis3 = new Cls_Filters();
            // The slots are checked in order DOF1 to DOF6 and only the first slot holding exactly
            // "Surge" supplies the settings. The match is case-sensitive, so "surge" does not
            // match, and a null slot never matches.
            if (MyForm._AxisAssignments._Axis3DOF1 == "Surge")
            {
                // The first match wins. With DOF1 holding "Surge", slots DOF2 to DOF6 are never
                // examined, even if one of them also holds "Surge".
                Surge_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF2 == "Surge")
            {
                Surge_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF3 == "Surge")
            {
                Surge_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF4 == "Surge")
            {
                Surge_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF5 == "Surge")
            {
                Surge_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF6 == "Surge")
            {
                Surge_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
            } // if

            // If no slot holds "Surge", none of the five settings is assigned above, and these
            // checks use whatever values the fields already held. Washout gain takes precedence.
            // With gain 2 and traction loss 5, only StartWashout(2, return) runs. With gain 0 and
            // traction loss 5, StartWashout_TractionLoss(5) runs instead.
            if (Surge_Filter_WashoutGain_Axis3 != 0)
            {
                // The washout-return setting reaches the filter only on this path. The
                // traction-loss branch never passes it on.
                Surge_Filters_Axis3.StartWashout(Surge_Filter_WashoutGain_Axis3, Surge_Filter_WashoutReturn_Axis3);
            }
            else if (Surge_Filter_TractionLoss_Axis3 != 0)
            {
                Surge_Filters_Axis3.StartWashout_TractionLoss(Surge_Filter_TractionLoss_Axis3);
            } // if

            // Smoothing is decided separately from the washout choice, so it can run with either
            // kind of washout or with neither. A value of exactly 0 leaves it unstarted.
            if (Surge_Filter_Smoothing_Axis3 != 0)
            {
                Surge_Filters_Axis3.Smoothing_Start(Surge_Filter_Smoothing_Axis3);
            } // if

            // The flag must be true before the thread starts, or the loop's first condition check
            // would end it at once. Loops for the other axes test this same field.
            Output_Calulations_Running = true;
            // The thread runs OutputSurge_Axis3 on this instance. The local reference is not kept
            // anywhere, so the flag is the only way shown to stop the loop.
            System.Threading.Thread Output_Recalculation_Thread = new System.Threading.Thread(OutputSurge_Axis3);
            // As a background thread, it does not keep the process alive once the foreground
            // threads have ended.
            Output_Recalculation_Thread.IsBackground = true;
            Output_Recalculation_Thread.Start();
        } // Start_OutputSurge_Axis3

        /// <summary>
        /// Recalculation and Filter-pass for _OutputSurge_Axis3
        /// The actual surge-value for Axis3
        /// </summary>
        private void OutputSurge_Axis3()
        {
            // The flag is checked only at the top of each pass, so a pass already under way still
            // completes and writes its result after the flag is cleared.
            while (Output_Calulations_Running)
            {
                Surge_Output_Axis3 = _Surge_Input;	// initialize working variable for axis-calculation

                // Filter the raw Axis(3) data
                Surge_Output_Axis3 = Surge_Filters_Axis3.DeadZone(Surge_Output_Axis3, Surge_Filter_DeadZone_Axis3);
                // The washout and traction-loss washout stages are both called on every pass,
                // whichever of them the Start method started. Each stage's output is the next
                // stage's input.
                Surge_Output_Axis3 = Surge_Filters_Axis3.Washout_SetGet(Surge_Output_Axis3);
                Surge_Output_Axis3 = Surge_Filters_Axis3.WashoutTractionLoss_SetGet(Surge_Output_Axis3);
                // Smoothing runs last, so it works on the value after deadzone and washout, not on
                // the raw input.
                Surge_Output_Axis3 = Surge_Filters_Axis3.Smoothing(Surge_Output_Axis3);

                // Intermediate results are kept in Surge_Output_Axis3, so anything reading
                // _OutputSurge_Axis3 sees only a value from a finished pass.
                this._OutputSurge_Axis3 = Surge_Output_Axis3;		// only here the output recalculation is finished

                // The short pause on each pass keeps the loop from spinning without a break. It
                // also limits how often the output can be refreshed.
                System.Threading.Thread.Sleep(1);
            } // while

        } // OutputSurge_Axis3

        /// <summary>
        /// Starts recalculation for _OutputSurge_Axis4
        /// Call this function at the END of your PlugIn.Start() Function.
        /// Attention: The output value is only updates, if the _Surge_Input variable
        /// is set first!
        /// </summary>
        private void Start_OutputSurge_Axis4()
        {
            // Replacing the filter object means stages started for Axis 4 in an earlier call are
            // not reused. Only the settings chosen below are started on the new object.
            Surge_Filters_Axis4 = new Cls_Filters();
            // The search is the same as for Axis 3, but over the Axis 4 slots. For example, if
            // DOF1 holds another name and DOF2 holds "Surge", the DOF2 settings are used and a
            // later "Surge" in DOF5 is ignored.
            if (MyForm._AxisAssignments._Axis4DOF1 == "Surge")
            {
                // The settings are read from the form only here. The loop uses these fields and
                // not the form, so form changes reach it only if this method runs again.
                Surge_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF2 == "Surge")
            {
                Surge_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF3 == "Surge")
            {
                Surge_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF4 == "Surge")
            {
                Surge_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF5 == "Surge")
            {
                Surge_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF6 == "Surge")
            {
                Surge_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
            } // if

            // Only one kind of washout is started per axis. Traction loss is considered only when
            // the washout gain is exactly 0.
            if (Surge_Filter_WashoutGain_Axis4 != 0)
            {
                // The gain and return values go to the filter together, so both must be assigned
                // before this call, either from the matched slot or from earlier values.
                Surge_Filters_Axis4.StartWashout(Surge_Filter_WashoutGain_Axis4, Surge_Filter_WashoutReturn_Axis4);
            }
            else if (Surge_Filter_TractionLoss_Axis4 != 0)
            {
                Surge_Filters_Axis4.StartWashout_TractionLoss(Surge_Filter_TractionLoss_Axis4);
            } // if

            // Smoothing_Start is called only for a non-zero setting, but the loop still calls
            // Smoothing on every pass.
            if (Surge_Filter_Smoothing_Axis4 != 0)
            {
                Surge_Filters_Axis4.Smoothing_Start(Surge_Filter_Smoothing_Axis4);
            } // if

            // Loops already running for other axes keep running, because they test the same field.
            Output_Calulations_Running = true;
            System.Threading.Thread Output_Recalculation_Thread = new System.Threading.Thread(OutputSurge_Axis4);
            Output_Recalculation_Thread.IsBackground = true;
            // Start returns at once. The first filtered value appears in _OutputSurge_Axis4 only
            // after the new thread completes its first pass.
            Output_Recalculation_Thread.Start();
        } // Start_OutputSurge_Axis4

        /// <summary>
        /// Recalculation and Filter-pass for _OutputSurge_Axis4.
        /// The actual surge-value for Axis4.
        /// </summary>
        private void OutputSurge_Axis4()
        {
            // Each pass re-reads _Surge_Input, so a newly set input is picked up on the next pass.
            // Before the input is ever set, the loop filters whatever value the field holds.
            while (Output_Calulations_Running)
            {
                Surge_Output_Axis4 = _Surge_Input;	// initialize working variable for axis-calculation

                // Filter the raw Axis(4) data
                Surge_Output_Axis4 = Surge_Filters_Axis4.DeadZone(Surge_Output_Axis4, Surge_Filter_DeadZone_Axis4);
                // The stage order matters. The washout stages see the value after the deadzone,
                // and smoothing then sees the washed-out value.
                Surge_Output_Axis4 = Surge_Filters_Axis4.Washout_SetGet(Surge_Output_Axis4);
                Surge_Output_Axis4 = Surge_Filters_Axis4.WashoutTractionLoss_SetGet(Surge_Output_Axis4);
                Surge_Output_Axis4 = Surge_Filters_Axis4.Smoothing(Surge_Output_Axis4);

                // This assignment is the only place the Axis 4 loop publishes a value. Readers
                // never see the partly filtered working variable.
                this._OutputSurge_Axis4 = Surge_Output_Axis4;		// only here the output recalculation is finished

                // Without this pause, the loop would run continuously and occupy a processor core
                // while the flag stays true.
                System.Threading.Thread.Sleep(1);
            } // while
        } // OutputSurge_Axis4

        /// <summary>
        /// Starts recalculation for _OutputSurge_Axis5
        /// Call this function at the END of your PlugIn.Start() Function.
        /// Attention: The output value is only updates, if the _Surge_Input variable
        /// is set first!
        /// </summary>
        private void Start_OutputSurge_Axis5()
        {
            // Initialize the Filters
            Surge_Filters_Axis5 = new Cls_Filters();
            // The slots are tested from DOF1 to DOF6, and the comparison is exact and
            // case-sensitive, so a slot holding "surge" or null is skipped.
            if (MyForm._AxisAssignments._Axis5DOF1 == "Surge")
            {
                // These five fields are also read by OutputSurge_Axis5 while it runs. The deadzone
                // value in particular is passed to the filter on every pass, not once at start.
                Surge_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF2 == "Surge")
            {
                Surge_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF3 == "Surge")
            {
                Surge_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF4 == "Surge")
            {
                Surge_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF5 == "Surge")
            {
                Surge_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF6 == "Surge")
            {
                Surge_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
            } // if

            // The precedence is the same as for the other axes. A non-zero washout gain hides any
            // traction-loss setting, and if both are 0, neither washout stage is started.
            if (Surge_Filter_WashoutGain_Axis5 != 0)
            {
                Surge_Filters_Axis5.StartWashout(Surge_Filter_WashoutGain_Axis5, Surge_Filter_WashoutReturn_Axis5);
            }
            else if (Surge_Filter_TractionLoss_Axis5 != 0)
            {
                // This branch is reached only when the washout gain is exactly 0 and the
                // traction-loss setting is non-zero.
                Surge_Filters_Axis5.StartWashout_TractionLoss(Surge_Filter_TractionLoss_Axis5);
            } // if

            // Smoothing is configured after the washout stage, but the order of these start calls
            // does not affect the order in which the loop applies the stages.
            if (Surge_Filter_Smoothing_Axis5 != 0)
            {
                Surge_Filters_Axis5.Smoothing_Start(Surge_Filter_Smoothing_Axis5);
            } // if

            // The flag is shared by all the surge loops in this class. Once it is cleared, each of
            // them exits at its next check.
            Output_Calulations_Running = true;
            System.Threading.Thread Output_Recalculation_Thread = new System.Threading.Thread(OutputSurge_Axis5);
            Output_Recalculation_Thread.IsBackground = true;
            // Each call to this method starts another thread. Only the flag controls how long the
            // thread runs.
            Output_Recalculation_Thread.Start();
        } // Start_OutputSurge_Axis5

        /// <summary>
        /// Recalculation and Filter-pass for _OutputSurge_Axis5.
        /// The actual surge-value for Axis5.
        /// </summary>
        private void OutputSurge_Axis5()
        {
            // The loop keeps running while the flag is true and has no other exit condition.
            while (Output_Calulations_Running)
            {
                // Copying the input into the working variable first means every stage below uses
                // one snapshot of _Surge_Input for the whole pass.
                Surge_Output_Axis5 = _Surge_Input;	// initialize working variable for axis-calculation

                // Filter the raw Axis(5) data
                Surge_Output_Axis5 = Surge_Filters_Axis5.DeadZone(Surge_Output_Axis5, Surge_Filter_DeadZone_Axis5);
                // The traction-loss stage receives the output of the ordinary washout stage, not
                // the deadzone result directly.
                Surge_Output_Axis5 = Surge_Filters_Axis5.Washout_SetGet(Surge_Output_Axis5);
                Surge_Output_Axis5 = Surge_Filters_Axis5.WashoutTractionLoss_SetGet(Surge_Output_Axis5);
                // The smoothed value is the final value of the pass and is written to the output
                // field next.
                Surge_Output_Axis5 = Surge_Filters_Axis5.Smoothing(Surge_Output_Axis5);

                // The output is replaced once per pass. Between passes it keeps the last finished
                // value.
                this._OutputSurge_Axis5 = Surge_Output_Axis5;		// only here the output recalculation is finished

                // The one-millisecond pause sets the pace of the loop. Fewer passes per second
                // means the output field is refreshed less often.
                System.Threading.Thread.Sleep(1);
            } // while
        } // OutputSurge_Axis5

        /// <summary>
        /// Starts recalculation for _OutputSurge_Axis6
        /// Call this function at the END of your PlugIn.Start() Function.
        /// Attention: The output value is only updates, if the _Surge_Input variable
        /// is set first!
        /// </summary>
        private void Start_OutputSurge_Axis6()
        {
            // Initialize the Axis-Filters
            Surge_Filters_Axis6 = new Cls_Filters();
            // Only the first slot holding exactly "Surge" is used. If none does, the settings
            // fields below are left as they were.
            if (MyForm._AxisAssignments._Axis6DOF1 == "Surge")
            {
                // The settings picked here stay fixed for this run. Changing them for the running
                // loop would require calling this method again.
                Surge_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF2 == "Surge")
            {
                Surge_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF3 == "Surge")
            {
                Surge_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF4 == "Surge")
            {
                Surge_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF5 == "Surge")
            {
                Surge_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF6 == "Surge")
            {
                Surge_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
                Surge_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
                Surge_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
                Surge_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
                Surge_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
            } // if

            // With a washout gain of 0 and a traction-loss value of 0, neither washout start call
            // runs for Axis 6.
            if (Surge_Filter_WashoutGain_Axis6 != 0)
            {
                // Washout return goes to the filter together with the gain, and only on this
                // branch.
                Surge_Filters_Axis6.StartWashout(Surge_Filter_WashoutGain_Axis6, Surge_Filter_WashoutReturn_Axis6);
            }
            else if (Surge_Filter_TractionLoss_Axis6 != 0)
            {
                Surge_Filters_Axis6.StartWashout_TractionLoss(Surge_Filter_TractionLoss_Axis6);
            } // if

            // The check is against exactly 0, so any non-zero smoothing value, including a
            // negative one, starts smoothing.
            if (Surge_Filter_Smoothing_Axis6 != 0)
            {
                Surge_Filters_Axis6.Smoothing_Start(Surge_Filter_Smoothing_Axis6);
            } // if

            // The flag is raised before the thread starts, so the new loop does not see a false
            // value on its first check.
            Output_Calulations_Running = true;
            System.Threading.Thread Output_Recalculation_Thread = new System.Threading.Thread(OutputSurge_Axis6);
            Output_Recalculation_Thread.IsBackground = true;
            // The thread is started last, after all the filter stages are configured, so its first
            // pass already uses the chosen settings.
            Output_Recalculation_Thread.Start();
        } // Start_OutputSurge_Axis6

        /// <summary>
        /// Recalculation and Filter-pass for _OutputSurge_Axis6.
        /// The actual surge-value for Axis6.
        /// </summary>
        private void OutputSurge_Axis6()
        {
            // This loop is stopped only by clearing the shared flag, and it stops together with
            // the other axes' loops.
            while (Output_Calulations_Running)
            {
                // The raw input is read once per pass, so a change to _Surge_Input halfway through
                // a pass takes effect on the next pass.
                Surge_Output_Axis6 = _Surge_Input;	// initialize working variable for axis-calculation

                // Filter the raw Axis(6) data
                Surge_Output_Axis6 = Surge_Filters_Axis6.DeadZone(Surge_Output_Axis6, Surge_Filter_DeadZone_Axis6);
                // The washout stage receives the deadzone result. The traction-loss stage then
                // receives the washout result.
                Surge_Output_Axis6 = Surge_Filters_Axis6.Washout_SetGet(Surge_Output_Axis6);
                Surge_Output_Axis6 = Surge_Filters_Axis6.WashoutTractionLoss_SetGet(Surge_Output_Axis6);
                // Smoothing is applied last, so the published value is the smoothed result of all
                // the earlier stages.
                Surge_Output_Axis6 = Surge_Filters_Axis6.Smoothing(Surge_Output_Axis6);

                // Only finished values are written to _OutputSurge_Axis6. The working field holds
                // the values in between.
                this._OutputSurge_Axis6 = Surge_Output_Axis6;		// only here the output recalculation is finished

                // The pause keeps the Axis 6 loop from using processor time without a break.
                System.Threading.Thread.Sleep(1);
            } // while
        } // OutputSurge_Axis6

    } // class
} // namespace
