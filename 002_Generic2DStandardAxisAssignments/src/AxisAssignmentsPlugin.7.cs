/*
 * Runs four independent filter loops: the shared heave input feeds axes 5 and 6, and the shared
 * yaw input feeds axes 1 and 2. Each start method builds a fresh Cls_Filters object and copies
 * five filter settings from the first matching DOF slot of that axis on the form's assignment
 * object. It primes washout, traction-loss washout and smoothing only for nonzero settings, then
 * launches a background thread. Each thread loops while the shared Output_Calulations_Running flag
 * is true, filtering the input in a fixed order and storing the result in a field the host reads.
 * Because one flag serves all four loops, clearing it stops every loop, and any start call sets it
 * back to true.
 */
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
	/// <summary>
	/// This class allows 2DOF cursors to control multiple axes with user defined assignments.
	/// This class has all of the backend functions that the UserControl references, and two public methods that are called via PluginAPI. 
	/// </summary>
	public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
	{
		#region "    FUNCTIONS    "

		#region "Start Function Axis5"
		//
		//Create Filtering Functions here
		//
		//2DOF function for Axis 5
		private void Start_OutputHeave_Axis5()
		{

			 // A new filter object is made on every start, so no filter state from an earlier
			 // object for this axis carries into the new run. The loop reads this field on each
			 // pass rather than capturing it once.
			 Heave_Filters_Axis5 = new Cls_Filters();

			//get filter settings from user form via public variable
			//and assign to Inputyaw_FilterName for your own code use
            // The comparison is case-sensitive. Only the first slot whose assignment is exactly
            // "Heave" supplies the settings. If no slot matches, the five filter fields keep
            // whatever values they already held.
            if (MyForm._AxisAssignments._Axis5DOF1 == "Heave")
            {
                // MyForm and its _AxisAssignments must already exist here, because every
                // comparison above dereferences them. All five settings come from the one matched
                // slot, so dead zone, gain, smoothing, return and traction loss are never mixed
                // across slots.
                Heave_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF2 == "Heave")
            {
                Heave_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
				Heave_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF3 == "Heave")
            {
                Heave_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF4 == "Heave")
            {
                Heave_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF5 == "Heave")
            {
                // A null slot string simply fails the equality test and control falls through to
                // the next slot, so unassigned slots need no special handling.
                Heave_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis5DOF6 == "Heave")
            {
                Heave_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
            }

			//start washout filters only if not zero
			if (Heave_Filter_WashoutGain_Axis5 != 0)
			{
				// Washout gain takes priority over traction loss. With gain 0.5 and traction loss
				// 2, only StartWashout runs and the traction-loss filter is not primed. The return
				// setting is passed only on this branch and is read nowhere else in these methods.
				Heave_Filters_Axis5.StartWashout(Heave_Filter_WashoutGain_Axis5, Heave_Filter_WashoutReturn_Axis5);
			}
			else if (Heave_Filter_TractionLoss_Axis5 != 0)
			{
				// Reached only when washout gain is exactly zero. If traction loss is also zero,
				// neither washout is primed, yet the loop still calls both SetGet methods on every
				// pass.
				Heave_Filters_Axis5.StartWashout_TractionLoss(Heave_Filter_TractionLoss_Axis5);
			}
			// Smoothing is decided apart from the washout branch, so it can be primed together
			// with either washout, or alone when both washout settings are zero.
			if (Heave_Filter_Smoothing_Axis5 != 0)
			{
				Heave_Filters_Axis5.Smoothing_Start(Heave_Filter_Smoothing_Axis5);
			}
			// The flag must be true before the thread starts, because the loop tests it first. If
			// it were still false, the new thread would exit without a single pass. The same field
			// controls all four loops.
			Output_Calulations_Running = true;
			// Background threads do not keep the process alive when foreground threads end. No
			// reference to this thread is kept, so clearing the flag is the only way the shown
			// code ends it.
			new Thread(new ThreadStart(this.OutputHeave_Axis5)) {
				IsBackground = true
			}.Start();

		}

		/// <summary>
		/// Adds filterd 2DOF inputs and applies filters
		/// </summary>
		/// <remarks>Runs in its own thread since it must run differently than the host</remarks>
		private void OutputHeave_Axis5()
		{
			// The flag is checked only at the top of each pass, so after it is cleared the loop
			// may finish the current pass and publish one more output before leaving.
			while (Output_Calulations_Running) {

				//set passthrough
				Heave_Output_Axis5 = _Heave_Input;

				// Dead zone runs first, on the raw input, so the washout and smoothing stages only
				// ever see its result. The dead-zone setting is passed in from the field on every
				// pass, unlike gain, return, traction loss and smoothing, which were handed to the
				// filter object once at start.
				Heave_Output_Axis5 = Heave_Filters_Axis5.DeadZone(Heave_Output_Axis5, Heave_Filter_DeadZone_Axis5);
				// Washout and traction-loss washout are both called in series on every pass,
				// whichever branch ran at start. The value leaving washout is what the
				// traction-loss stage receives.
				Heave_Output_Axis5 = Heave_Filters_Axis5.Washout_SetGet(Heave_Output_Axis5);
				Heave_Output_Axis5 = Heave_Filters_Axis5.WashoutTractionLoss_SetGet(Heave_Output_Axis5);
				// Smoothing is last, so it acts on the washed-out value rather than on the raw
				// input.
				Heave_Output_Axis5 = Heave_Filters_Axis5.Smoothing(Heave_Output_Axis5);

				//set output variable whis is read from host
				_OutputHeave_Axis5 = Heave_Output_Axis5;

				//wait to slow down thread
				Thread.Sleep(1);
			}

		}
		#endregion
		#region "Start Function Axis6"
		//
		//Create Filtering Functions here
		//
		//2DOF function for Axis 6
		private void Start_OutputHeave_Axis6()
		{

			 // Axis 6 gets its own filter object, so its washout and smoothing state stays
			 // separate from axis 5 even though both loops read the same _Heave_Input.
			 Heave_Filters_Axis6 = new Cls_Filters();

			//get filter settings from user form via public variable
			//and assign to Inputyaw_FilterName for your own code use
            // This uses the same case-sensitive, first-match-wins rule as axis 5. If no slot is
            // assigned "Heave", the previous field values are kept.
            if (MyForm._AxisAssignments._Axis6DOF1 == "Heave")
            {
                // Of the five fields set here, only the dead-zone field is read again by the
                // running loop. A later change to the other four has no effect until the start
                // method runs again.
                Heave_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF2 == "Heave")
            {
                Heave_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
				Heave_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF3 == "Heave")
            {
                Heave_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF4 == "Heave")
            {
                Heave_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF5 == "Heave")
            {
                Heave_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis6DOF6 == "Heave")
            {
                Heave_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
                Heave_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
                Heave_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
                Heave_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
                Heave_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
            }

			//start washout filters only if not zero
			if (Heave_Filter_WashoutGain_Axis6 != 0)
			{
				// For example, gain 0 and traction loss 1.5 skip this call and prime only
				// traction-loss washout below. Gain 1.5 with traction loss 1.5 primes only this
				// washout.
				Heave_Filters_Axis6.StartWashout(Heave_Filter_WashoutGain_Axis6, Heave_Filter_WashoutReturn_Axis6);
			}
			else if (Heave_Filter_TractionLoss_Axis6 != 0)
			{
				// This branch never runs together with the gain branch above, so at most one
				// washout kind is primed per start.
				Heave_Filters_Axis6.StartWashout_TractionLoss(Heave_Filter_TractionLoss_Axis6);
			}
			// A smoothing value of zero leaves smoothing unprimed, but the loop still passes every
			// value through the Smoothing method.
			if (Heave_Filter_Smoothing_Axis6 != 0)
			{
				Heave_Filters_Axis6.Smoothing_Start(Heave_Filter_Smoothing_Axis6);
			}

			// Setting the shared flag here also affects the other loops, because all four test
			// this same field.
			Output_Calulations_Running = true;
			// The thread runs OutputHeave_Axis6 with this instance, so it reads and writes this
			// object's fields directly, with no lock around them.
			new Thread(new ThreadStart(this.OutputHeave_Axis6)) {
				IsBackground = true
			}.Start();

		}

		/// <summary>
		/// Adds filterd 2DOF inputs and applies filters
		/// </summary>
		/// <remarks>Runs in its own thread since it must run differently than the host</remarks>
		private void OutputHeave_Axis6()
		{
			// Each pass reads _Heave_Input afresh, so the loop always filters the latest value
			// written there. Values written and overwritten between two passes are never seen.
			while (Output_Calulations_Running) {

				//set passthrough
				Heave_Output_Axis6 = _Heave_Input;

				// Axis 6 applies the same stage order as axis 5 but with its own settings and
				// filter object. The same input can therefore leave the two axes with different
				// values.
				Heave_Output_Axis6 = Heave_Filters_Axis6.DeadZone(Heave_Output_Axis6, Heave_Filter_DeadZone_Axis6);
				Heave_Output_Axis6 = Heave_Filters_Axis6.Washout_SetGet(Heave_Output_Axis6);
				Heave_Output_Axis6 = Heave_Filters_Axis6.WashoutTractionLoss_SetGet(Heave_Output_Axis6);
				// Heave_Output_Axis6 holds every intermediate stage, and only this final value is
				// copied to _OutputHeave_Axis6. The host field therefore never holds a
				// half-filtered value.
				Heave_Output_Axis6 = Heave_Filters_Axis6.Smoothing(Heave_Output_Axis6);

				//set output variable whis is read from host
				_OutputHeave_Axis6 = Heave_Output_Axis6;

				//wait to slow down thread
				Thread.Sleep(1);
			}

		}
		#endregion
		#region "Start Function Axis1"
		//
		//Create Filtering Functions here
		//
		//2DOF function for Axis 1
		private void Start_OutputYaw_Axis1()
		{

			// Yaw for axis 1 is filtered separately from heave, with its own filter object and
			// settings fields, but it shares the same running flag as the heave loops.
			Yaw_Filters_Axis1 = new Cls_Filters();

			//get filter settings from user form via public variable
			//and assign to Inputyaw_FilterName for your own code use
            // The match is case-sensitive against "Yaw", and only the first matching slot is used.
            // If none matches, the earlier values are left in place.
            if (MyForm._AxisAssignments._Axis1DOF1 == "Yaw")
            {
                // For example, if DOF1 is "Pitch", DOF2 is "yaw", DOF3 is "Yaw" and DOF4 is "Yaw",
                // then DOF2 misses on case, DOF3 supplies all five settings, and DOF4 is never
                // read.
                Yaw_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF2 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF3 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF4 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
				Yaw_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF5 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
				Yaw_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF6 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
            }

			//start washout filters only if not zero
            if (Yaw_Filter_WashoutGain_Axis1 != 0)
			{
                // Only a nonzero yaw washout gain reaches this call, and the matching return
                // setting goes with it.
                Yaw_Filters_Axis1.StartWashout(Yaw_Filter_WashoutGain_Axis1, Yaw_Filter_WashoutReturn_Axis1);
			}
            else if (Yaw_Filter_TractionLoss_Axis1 != 0)
			{
                // The traction-loss washout is primed only when the gain is exactly zero, so a
                // small nonzero gain such as 0.01 suppresses it entirely.
                Yaw_Filters_Axis1.StartWashout_TractionLoss(Yaw_Filter_TractionLoss_Axis1);
			}
            // This test runs whichever washout branch was taken, including neither.
            if (Yaw_Filter_Smoothing_Axis1 != 0)
			{
                Yaw_Filters_Axis1.Smoothing_Start(Yaw_Filter_Smoothing_Axis1);
			}
			// The flag is raised immediately before the thread starts, so the loop's first test
			// sees it as true.
			Output_Calulations_Running = true;
            // Each start call creates a new thread, and nothing here checks for a loop already
            // running for this axis.
            new Thread(new ThreadStart(this.OutputYaw_Axis1)) {
				IsBackground = true
			}.Start();

		}

		/// <summary>
		/// Adds filterd 2DOF inputs and applies filters
		/// </summary>
		/// <remarks>Runs in its own thread since it must run differently than the host</remarks>
		private void OutputYaw_Axis1()
		{
			// The loop body has no exit other than the flag test, so any exception thrown by a
			// filter call ends this thread.
			while (Output_Calulations_Running) {

				//set passthrough
				Yaw_Output_Axis1 = _Yaw_Input;

                // Dead zone on yaw uses the axis 1 dead-zone field, read fresh on each pass.
                Yaw_Output_Axis1 = Yaw_Filters_Axis1.DeadZone(Yaw_Output_Axis1, Yaw_Filter_DeadZone_Axis1);
                Yaw_Output_Axis1 = Yaw_Filters_Axis1.Washout_SetGet(Yaw_Output_Axis1);
                Yaw_Output_Axis1 = Yaw_Filters_Axis1.WashoutTractionLoss_SetGet(Yaw_Output_Axis1);
                // Yaw_Output_Axis1 is only a working value. The host-facing _OutputYaw_Axis1 is
                // written once per pass, after smoothing.
                Yaw_Output_Axis1 = Yaw_Filters_Axis1.Smoothing(Yaw_Output_Axis1);

				//set output variable whis is read from host
				_OutputYaw_Axis1 = Yaw_Output_Axis1;

				//wait to slow down thread
				Thread.Sleep(1);
			}

		}
		#endregion
		#region "Start Function Axis2"
		//
		//Create Filtering Functions here
		//
		//2DOF function for Axis 2
		private void Start_OutputYaw_Axis2()
		{

			// Axis 2 builds its own filter object, so it filters the same _Yaw_Input as axis 1
			// without sharing filter state with it.
			Yaw_Filters_Axis2 = new Cls_Filters();

			//get filter settings from user form via public variable
			//and assign to Inputyaw_FilterName for your own code use
            // The match is case-sensitive against "Yaw", with the first matching slot winning.
            // Unmatched slots leave the prior field values untouched.
            if (MyForm._AxisAssignments._Axis2DOF1 == "Yaw")
            {
                // Only the axis 2 slots are checked here, so a "Yaw" assignment on an axis 1 slot
                // does not affect these settings.
                Yaw_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF2 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF3 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
				Yaw_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF4 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF5 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF6 == "Yaw")
            {
                Yaw_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
                Yaw_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
                Yaw_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
                Yaw_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
                Yaw_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
            }

			//start washout filters only if not zero
            if (Yaw_Filter_WashoutGain_Axis2 != 0)
			{
                // Gain is checked before traction loss, so gain 2 with traction loss 3 primes only
                // this washout.
                Yaw_Filters_Axis2.StartWashout(Yaw_Filter_WashoutGain_Axis2, Yaw_Filter_WashoutReturn_Axis2);
			}
            else if (Yaw_Filter_TractionLoss_Axis2 != 0)
			{
                // Traction-loss washout receives only its single setting; the washout return value
                // is not passed to it.
                Yaw_Filters_Axis2.StartWashout_TractionLoss(Yaw_Filter_TractionLoss_Axis2);
			}
            // Smoothing is primed on its own test, after whichever washout choice was made.
            if (Yaw_Filter_Smoothing_Axis2 != 0)
			{
                Yaw_Filters_Axis2.Smoothing_Start(Yaw_Filter_Smoothing_Axis2);
			}
			// Raising the shared flag here means any loop still running keeps its true condition,
			// whichever start method set it last.
			Output_Calulations_Running = true;
            // As with the other axes, the thread is started with no reference kept and runs until
            // the shared flag is cleared.
            new Thread(new ThreadStart(this.OutputYaw_Axis2)) {
				IsBackground = true
			}.Start();

		}

		/// <summary>
		/// Adds filterd 2DOF inputs and applies filters
		/// </summary>
		/// <remarks>Runs in its own thread since it must run differently than the host</remarks>
		private void OutputYaw_Axis2()
		{
			// Each pass takes the current _Yaw_Input, filters it, publishes it, and then sleeps.
			// The sleep sets a minimum gap of about one millisecond between passes, with the real
			// gap depending on the system timer.
			while (Output_Calulations_Running) {

				//set passthrough
				Yaw_Output_Axis2 = _Yaw_Input;

                // Because dead zone comes before washout, inputs that the dead zone changes reach
                // washout already changed, never as raw values.
                Yaw_Output_Axis2 = Yaw_Filters_Axis2.DeadZone(Yaw_Output_Axis2, Yaw_Filter_DeadZone_Axis2);
                Yaw_Output_Axis2 = Yaw_Filters_Axis2.Washout_SetGet(Yaw_Output_Axis2);
                Yaw_Output_Axis2 = Yaw_Filters_Axis2.WashoutTractionLoss_SetGet(Yaw_Output_Axis2);
                // The smoothed result is the last stage, and the line after it copies this value
                // into _OutputYaw_Axis2 for the host to read.
                Yaw_Output_Axis2 = Yaw_Filters_Axis2.Smoothing(Yaw_Output_Axis2);

				//set output variable whis is read from host
				_OutputYaw_Axis2 = Yaw_Output_Axis2;

				//wait to slow down thread
				Thread.Sleep(1);
			}

		}
		#endregion


		#endregion

	}

}
