/*
 * Runs yaw filtering for axes 3 to 6 of the motion output, with one start method and one loop per
 * axis, all built the same way. Each start method copies the filter settings of the first DOF slot
 * on its axis named "Yaw" into per-axis fields. It then prepares a new Cls_Filters object with
 * those settings, sets the shared Output_Calulations_Running flag and launches a background
 * thread. Each thread reads the shared _Yaw_Input over and over, passes it through dead zone,
 * washout, traction loss and smoothing in that order, and stores the result in that axis's
 * _OutputYaw field. All settings and filter start calls must be done before the thread starts,
 * because the loop uses them on its first pass.
 */
using AxisAssignments_PluginAPI;
using System.Windows.Forms;
using System.Threading;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
    {
        //Start Sub for Creating Calcualtion Thread - Axis3
        private void Start_OutputYaw_Axis3()
        {
            // Setup Filter Parameters

        Yaw_Filters_Axis3 = new Cls_Filters();
        // Slots are tested from DOF1 to DOF6 and only the first match is used: if _Axis3DOF2 and
        // _Axis3DOF5 are both "Yaw", the DOF2 settings are taken and DOF5 is ignored. String == is
        // an ordinal, case-sensitive compare that returns false for a null slot, so a null name or
        // "yaw" in lower case does not match.
        if (MyForm._AxisAssignments._Axis3DOF1 == "Yaw")
        {
            // The five fields set in each branch are the ones the filter start calls and the loop
            // read. If no slot on this axis is "Yaw", none of them are assigned here and they keep
            // whatever values they already held.
            Yaw_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF2 == "Yaw")
        {
            // Reached only when DOF1 is not "Yaw"; the same five settings are taken from the DOF2
            // slot instead.
            Yaw_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF3 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF4 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF5 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF6 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;

        }

        // Washout Filter is Required so initialise that first
        if (Yaw_Filter_WashoutGain_Axis3 != 0.0)
        {
            // Washout and traction loss are mutually exclusive here. A nonzero washout gain starts
            // washout with its return setting and skips traction loss completely. For example,
            // gain 0.5 with traction loss 2 starts only washout, while gain 0 with traction loss 2
            // goes to the else branch.
            Yaw_Filters_Axis3.StartWashout(Yaw_Filter_WashoutGain_Axis3, Yaw_Filter_WashoutReturn_Axis3);
        }
        else
	    {
            if (Yaw_Filter_TractionLoss_Axis3 != 0)
            {                
                // Reached only when the washout gain is exactly zero. These tests use exact
                // equality, so a tiny value such as 0.001 still counts as enabled.
                Yaw_Filters_Axis3.StartWashout_TractionLoss(Yaw_Filter_TractionLoss_Axis3);
            }
	    }

        if (Yaw_Filter_Smoothing_Axis3 != 0)
            {
                // Smoothing is set up separately from the washout choice, so it can be combined
                // with either washout or traction loss, or used alone.
                Yaw_Filters_Axis3.Smoothing_Start(Yaw_Filter_Smoothing_Axis3);              

            }

        // This flag is shared by the loops of all four axes in this file. Any write of false ends
        // every one of those loops after its current pass, and setting it true here does not
        // restart a loop that has already exited.
        Output_Calulations_Running = true;

        // The loop runs on its own thread so this method returns at once. The Thread object is
        // held only in this local variable, so nothing here can join the thread or wait for it
        // later.
        Thread MyCalculationThread = new Thread(this.OutputYaw_Axis3);
        // A background thread does not keep the process alive, so the loop also ends when the
        // application exits, even if the flag is never cleared.
        MyCalculationThread.IsBackground = true;
        // Started last, after the filter object and all its settings are in place, because the
        // loop calls the filter methods on its very first pass.
        MyCalculationThread.Start();
                        
        }
        
        // Main Yaw Thread for Axis3 - Applies filters and then adds to output command
        private void OutputYaw_Axis3()
        {
            // Constant Loop In a thread calling the filtering system            
            while (Output_Calulations_Running == true)
            {
                // Yaw_Input is assigned when the input changes not in this class, 
            
                // Start Yaw Filtering - Apply in order.
                    // Apply Deadzone
                    Yaw_Output_Axis3 = _Yaw_Input;
                    // Intermediate results pass through the Yaw_Output_Axis3 field, and only the
                    // final value is copied to _OutputYaw_Axis3, so readers of that field never
                    // see a partly filtered value. The Yaw_Filters_Axis3 field is read on every
                    // pass, so a later call to Start_OutputYaw_Axis3 that replaces it also changes
                    // the filter object used by a loop that is already running.
                    Yaw_Output_Axis3 = Yaw_Filters_Axis3.DeadZone(Yaw_Output_Axis3, Yaw_Filter_DeadZone_Axis3);
                    // Apply Washout
                    Yaw_Output_Axis3 = Yaw_Filters_Axis3.Washout_SetGet(Yaw_Output_Axis3);
                    // Apply Traction Loss
                    Yaw_Output_Axis3 = Yaw_Filters_Axis3.WashoutTractionLoss_SetGet(Yaw_Output_Axis3);
                    // Apply Smoothing
                    Yaw_Output_Axis3 = Yaw_Filters_Axis3.Smoothing(Yaw_Output_Axis3);

                    // Yaw data is accessed from the main sim SDK to do the rest of the calcualtion and combine with other DOFs.
                    _OutputYaw_Axis3 = Yaw_Output_Axis3;

                // The pause keeps the loop from spinning a CPU core. A 1 ms request gives at least
                // that long, but the real interval depends on the system timer, so the filters may
                // be stepped less often than 1000 times a second.
                Thread.Sleep(1);
            }
            
        }

        //Start Sub for Creating Calculation Thread - Axis4
        private void Start_OutputYaw_Axis4()
        {

        // Setup Filter Parameters - Axis4
        Yaw_Filters_Axis4 = new Cls_Filters();        
        // Axis 4 follows the same steps as axis 3, but reads the _Axis4 slots and fills its own
        // _Axis4 fields and filter object. The two axes filter the same _Yaw_Input independently
        // and may use different settings.
        if (MyForm._AxisAssignments._Axis4DOF1 == "Yaw")
        {
            // First match wins here as well, so a "Yaw" name in DOF1 hides any later "Yaw" slot on
            // this axis.
            Yaw_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF2 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF3 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF4 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF5 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF6 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;

        }

        // Washout Filter is Required so initialise that first
        if (Yaw_Filter_WashoutGain_Axis4 != 0.0)
        {
            // Washout takes priority over traction loss. With washout gain 1.2 and traction loss
            // 0.8, only StartWashout(1.2, return) runs and the traction loss value is not used to
            // start anything.
            Yaw_Filters_Axis4.StartWashout(Yaw_Filter_WashoutGain_Axis4, Yaw_Filter_WashoutReturn_Axis4);
        }
        else
	    {
            // Only checked when washout gain is zero; both being zero starts neither stage.
            if (Yaw_Filter_TractionLoss_Axis4 != 0)
            {                
                Yaw_Filters_Axis4.StartWashout_TractionLoss(Yaw_Filter_TractionLoss_Axis4);
            }
	    }

        // A smoothing value of zero skips Smoothing_Start. The loop still calls Smoothing on every
        // pass, whether or not it was started.
        if (Yaw_Filter_Smoothing_Axis4 != 0)
            {
                Yaw_Filters_Axis4.Smoothing_Start(Yaw_Filter_Smoothing_Axis4);              

            }

        // Set to true before the thread starts so that the loop's first condition check passes. If
        // it were set after Start, the new thread could read false and exit at once.
        Output_Calulations_Running = true;

        // Each axis gets its own thread and its own Cls_Filters object, so the four loops never
        // share filter state, only the input and the running flag.
        Thread MyCalculationThread = new Thread(this.OutputYaw_Axis4);
        MyCalculationThread.IsBackground = true;
        MyCalculationThread.Start();
                        
        }
        
        // Main Yaw Thread for Axis4 - Applies filters and then adds to output command
        private void OutputYaw_Axis4()
        {
            // Constant Loop In a thread calling the filtering system            
            while (Output_Calulations_Running == true)
            {
                // Yaw_Input is assigned when the input changes not in this class, 
            
                // Start Yaw Filtering - Apply in order.
                    // Apply Deadzone
                    Yaw_Output_Axis4 = _Yaw_Input;
                    // Each stage receives the output of the one before it, so the order of these
                    // calls is the order the signal sees. Reordering them changes what each stage
                    // is given, and so changes the final value.
                    Yaw_Output_Axis4 = Yaw_Filters_Axis4.DeadZone(Yaw_Output_Axis4, Yaw_Filter_DeadZone_Axis4);
                    // Apply Washout
                    Yaw_Output_Axis4 = Yaw_Filters_Axis4.Washout_SetGet(Yaw_Output_Axis4);
                    // Apply Traction Loss
                    Yaw_Output_Axis4 = Yaw_Filters_Axis4.WashoutTractionLoss_SetGet(Yaw_Output_Axis4);
                    // Apply Smoothing
                    Yaw_Output_Axis4 = Yaw_Filters_Axis4.Smoothing(Yaw_Output_Axis4);

                    // Yaw data is accessed from the main sim SDK to do the rest of the calcualtion and combine with other DOFs.
                    _OutputYaw_Axis4 = Yaw_Output_Axis4;

                // The same timing applies to each axis loop. With four axes started, four threads
                // each wake about once per timer tick.
                Thread.Sleep(1);
            }
            
        }



        //Start Sub for Creating Calculation Thread - Axis5
        private void Start_OutputYaw_Axis5()
        {
            // Setup Filter Parameters - Axis5

        Yaw_Filters_Axis5 = new Cls_Filters();        
        // Axis 5 repeats the same selection over its own six slots. With _Axis5DOF1 set to "Pitch"
        // and _Axis5DOF3 set to "Yaw", the DOF1 and DOF2 tests fail and the DOF3 settings are
        // copied.
        if (MyForm._AxisAssignments._Axis5DOF1 == "Yaw")
        {
            // These assignments are plain copies taken once at start. Later changes to the form's
            // settings do not reach a loop that is already running until this method is called
            // again.
            Yaw_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis5DOF2 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis5DOF3 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis5DOF4 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis5DOF5 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis5DOF6 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;

        }

        // Washout Filter is Required so initialise that first
        if (Yaw_Filter_WashoutGain_Axis5 != 0.0)
        {
            // A nonzero gain starts washout and excludes traction loss, exactly as for axes 3 and
            // 4.
            Yaw_Filters_Axis5.StartWashout(Yaw_Filter_WashoutGain_Axis5, Yaw_Filter_WashoutReturn_Axis5);
        }
        else
	    {
            // Traction loss is started only on this path, when washout gain is zero.
            if (Yaw_Filter_TractionLoss_Axis5 != 0)
            {                
                Yaw_Filters_Axis5.StartWashout_TractionLoss(Yaw_Filter_TractionLoss_Axis5);
            }
	    }

        // Checked on its own after the washout choice, so any mix of washout or traction loss with
        // smoothing is allowed.
        if (Yaw_Filter_Smoothing_Axis5 != 0)
            {
                Yaw_Filters_Axis5.Smoothing_Start(Yaw_Filter_Smoothing_Axis5);              

            }

        // Shared with the other axis loops. Setting it here lets this loop run, and any later
        // write of false stops this loop together with the others.
        Output_Calulations_Running = true;

        // The thread is given this instance's OutputYaw_Axis5, so it reads and writes the same
        // fields that this method has just prepared.
        Thread MyCalculationThread = new Thread(this.OutputYaw_Axis5);
        MyCalculationThread.IsBackground = true;
        MyCalculationThread.Start();
                        
        }
        
        // Main Yaw Thread for Axis5 - Applies filters and then adds to output command
        private void OutputYaw_Axis5()
        {
            // Constant Loop In a thread calling the filtering system            
            while (Output_Calulations_Running == true)
            {
                // Yaw_Input is assigned when the input changes not in this class, 

                // Start Yaw Filtering - Apply in order.
                // Apply Deadzone
                Yaw_Output_Axis5 = _Yaw_Input;
                // Only the final value is written to _OutputYaw_Axis5. The intermediate values
                // stay in Yaw_Output_Axis5, so outside readers see either the previous result or
                // the new fully filtered one.
                Yaw_Output_Axis5 = Yaw_Filters_Axis5.DeadZone(Yaw_Output_Axis5, Yaw_Filter_DeadZone_Axis5);
                // Apply Washout
                Yaw_Output_Axis5 = Yaw_Filters_Axis5.Washout_SetGet(Yaw_Output_Axis5);
                // Apply Traction Loss
                Yaw_Output_Axis5 = Yaw_Filters_Axis5.WashoutTractionLoss_SetGet(Yaw_Output_Axis5);
                // Apply Smoothing
                Yaw_Output_Axis5 = Yaw_Filters_Axis5.Smoothing(Yaw_Output_Axis5);

                // Yaw data is accessed from the main sim SDK to do the rest of the calcualtion and combine with other DOFs.
                _OutputYaw_Axis5 = Yaw_Output_Axis5;

                // This brief pause is the only wait in the loop. Without it, the thread would run
                // the filters as fast as the CPU allows.
                Thread.Sleep(1);
            }

        }



        //Start Sub for Creating Calculation Thread - Axis6
        private void Start_OutputYaw_Axis6()
        {
            // Setup Filter Parameters - Axis6

        Yaw_Filters_Axis6 = new Cls_Filters();        
        // Axis 6 is the last of the four and behaves the same way: the first DOF slot named "Yaw"
        // supplies the settings, and a missing match leaves the _Axis6 filter fields unchanged.
        if (MyForm._AxisAssignments._Axis6DOF1 == "Yaw")
        {
            // If DOF1 matches, the DOF2 to DOF6 slots are never examined, even if they are also
            // set to "Yaw".
            Yaw_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis6DOF2 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis6DOF3 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis6DOF4 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis6DOF5 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis6DOF6 == "Yaw")
        {
            Yaw_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
            Yaw_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
            Yaw_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
            Yaw_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
            Yaw_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;

        }

        // Washout Filter is Required so initialise that first
        if (Yaw_Filter_WashoutGain_Axis6 != 0.0)
        {
            // Same priority rule as the other axes: a nonzero washout gain starts washout with its
            // return setting and traction loss is skipped.
            Yaw_Filters_Axis6.StartWashout(Yaw_Filter_WashoutGain_Axis6, Yaw_Filter_WashoutReturn_Axis6);
        }
        else
	    {
            // Example: washout gain 0 and traction loss 3 leads to StartWashout_TractionLoss(3);
            // washout gain 0 and traction loss 0 starts neither stage.
            if (Yaw_Filter_TractionLoss_Axis6 != 0)
            {                
                Yaw_Filters_Axis6.StartWashout_TractionLoss(Yaw_Filter_TractionLoss_Axis6);
            }
	    }

        // Zero means smoothing is not started; any other value, including a negative one, is
        // passed to Smoothing_Start.
        if (Yaw_Filter_Smoothing_Axis6 != 0)
            {
                Yaw_Filters_Axis6.Smoothing_Start(Yaw_Filter_Smoothing_Axis6);              

            }

        // Writing true again is harmless if another axis already set it, because all loops test
        // the same flag.
        Output_Calulations_Running = true;

        // The new thread is created only after the filter object and its settings are in place,
        // for the same reason as on the other axes.
        Thread MyCalculationThread = new Thread(this.OutputYaw_Axis6);
        MyCalculationThread.IsBackground = true;
        MyCalculationThread.Start();
                        
        }
        
        // Main Yaw Thread for Axis6 - Applies filters and then adds to output command
        private void OutputYaw_Axis6()
        {
            // Constant Loop In a thread calling the filtering system            
            while (Output_Calulations_Running == true)
            {
                // Yaw_Input is assigned when the input changes not in this class, 
            
                // Start Yaw Filtering - Apply in order.
                    // Apply Deadzone
                    Yaw_Output_Axis6 = _Yaw_Input;
                    // The processing order is dead zone, washout, traction loss, then smoothing.
                    // The dead zone limit is passed on every call instead of being stored at
                    // start, so it is read from the field on each pass.
                    Yaw_Output_Axis6 = Yaw_Filters_Axis6.DeadZone(Yaw_Output_Axis6, Yaw_Filter_DeadZone_Axis6);
                    // Apply Washout
                    Yaw_Output_Axis6 = Yaw_Filters_Axis6.Washout_SetGet(Yaw_Output_Axis6);
                    // Apply Traction Loss
                    Yaw_Output_Axis6 = Yaw_Filters_Axis6.WashoutTractionLoss_SetGet(Yaw_Output_Axis6);
                    // Apply Smoothing
                    Yaw_Output_Axis6 = Yaw_Filters_Axis6.Smoothing(Yaw_Output_Axis6);

                    // Yaw data is accessed from the main sim SDK to do the rest of the calcualtion and combine with other DOFs.
                    _OutputYaw_Axis6 = Yaw_Output_Axis6;

                // Once the shared flag is false, the loop exits after this pause and its next
                // condition check, and the thread ends.
                Thread.Sleep(1);
            }
            
        }


    }
  
}
