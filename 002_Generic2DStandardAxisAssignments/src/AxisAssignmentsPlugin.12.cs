/*
 * For the Extra1 input, this code sets up and runs a separate filter chain for each of output axes
 * 1 to 4, using four matching pairs of start and loop methods. Each start method makes a new
 * Cls_Filters and copies five filter settings from the first of that axis's six DOF slots that is
 * assigned "Extra1". It then starts washout or traction-loss washout, and smoothing, as those
 * settings ask, sets the shared Output_Calulations_Running flag and launches a background thread.
 * Each thread reads the shared _Extra1_Input and passes it through dead zone, washout,
 * traction-loss washout and smoothing, in that order. It writes the result to its own
 * _OutputExtra1_AxisN field about once per millisecond, and all four loops stop when that one flag
 * is cleared.
 */
using System.Drawing.Imaging;
using System.Windows.Forms;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
	public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
	{
		/// <summary>
		/// Prepares axis 1's filters from the current assignment and starts its worker thread,
		/// which keeps _OutputExtra1_Axis1 updated. Settings are copied once here, so later edits
		/// to the assignment reach the output only after this method runs again.
		/// </summary>
		private void Start_OutputExtra1_Axis1()
		{
			// A fresh filter object per start means washout and smoothing begin from the state of
			// a new Cls_Filters instance, not from whatever an earlier start left behind.
			Extra1_Filters_Axis1 = new Cls_Filters();

			// The else-if chain picks the lowest-numbered DOF slot whose name equals "Extra1". If
			// Extra1 is assigned to slots 2 and 5, only slot 2's settings are used. If no slot
			// matches, none of the five fields is assigned, so they keep the values they already
			// held.
			if (MyForm._AxisAssignments._Axis1DOF1 == "Extra1")
			{
				// All five settings come from the same matched slot, so dead zone, washout,
				// smoothing and traction loss always describe one assignment rather than a mix of
				// slots.
				Extra1_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF2 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF3 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF4 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF5 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF6 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
			}

			// A zero value means the filter is off. Washout gain takes priority: traction-loss
			// washout is started only when the gain is zero. For example, a gain of 2 with a
			// traction loss of 5 calls StartWashout(2, return) alone, and the traction-loss
			// setting goes unused.
			if (Extra1_Filter_WashoutGain_Axis1 != 0) { Extra1_Filters_Axis1.StartWashout(Extra1_Filter_WashoutGain_Axis1, Extra1_Filter_WashoutReturn_Axis1); }
			else if (Extra1_Filter_TractionLoss_Axis1 != 0) { Extra1_Filters_Axis1.StartWashout_TractionLoss(Extra1_Filter_TractionLoss_Axis1); }

			// Smoothing is decided separately from the washout choice, so it can run together with
			// either washout mode or with neither.
			if (Extra1_Filter_Smoothing_Axis1 != 0) { Extra1_Filters_Axis1.Smoothing_Start(Extra1_Filter_Smoothing_Axis1); }

			// The flag is set before the thread starts, so the loop's first check sees true. The
			// same flag drives all four axis loops here, so starting any axis sets it for all of
			// them, and clearing it stops every loop.
			Output_Calulations_Running = true;
			// IsBackground lets the process exit without waiting for this endless loop to return.
			new System.Threading.Thread(OutputExtra1_Axis1) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Runs on the worker thread started above and repeats until Output_Calulations_Running is
		/// false.
		/// </summary>
		private void OutputExtra1_Axis1()
		{
			// The flag is read once per pass, so after it is cleared the loop finishes its current
			// pass and one sleep before it exits.
			while (Output_Calulations_Running)
			{
				// Takes one snapshot of the shared input per pass, so every filter stage in this
				// pass works on the same starting value even if the input changes meanwhile.
				Extra1_Output_Axis1 = _Extra1_Input;
				// Dead zone comes first, so values inside it are handled before washout or
				// smoothing see them.
				Extra1_Output_Axis1 = Extra1_Filters_Axis1.DeadZone(Extra1_Output_Axis1, Extra1_Filter_DeadZone_Axis1);
				// Both washout stages are called on every pass, whichever one the start method set
				// up. The output of one feeds the next, so the stage order here sets the result.
				Extra1_Output_Axis1 = Extra1_Filters_Axis1.Washout_SetGet(Extra1_Output_Axis1);
				Extra1_Output_Axis1 = Extra1_Filters_Axis1.WashoutTractionLoss_SetGet(Extra1_Output_Axis1);
				// Smoothing runs last, so it acts on the value after dead zone and washout.
				Extra1_Output_Axis1 = Extra1_Filters_Axis1.Smoothing(Extra1_Output_Axis1);
				// The value is built up in Extra1_Output_Axis1 and only the finished result is
				// copied to _OutputExtra1_Axis1, so anyone reading the published field never sees
				// a partly filtered stage value.
				_OutputExtra1_Axis1 = Extra1_Output_Axis1;

				// Sleeping 1 ms gives up the CPU between passes. The real period is at least the
				// operating system's timer resolution plus the filter time, so the update rate can
				// be lower than 1000 per second.
				System.Threading.Thread.Sleep(1);
			}
		}

		/// <summary>
		/// Same steps as the axis 1 start method, but it reads the Axis2 DOF slots and fills only
		/// the Axis2 fields, so each axis keeps its own settings and filter state.
		/// </summary>
		private void Start_OutputExtra1_Axis2()
		{
			// Axis 2 gets its own Cls_Filters instance, so its washout and smoothing state never
			// mixes with another axis that is fed from the same Extra1 input.
			Extra1_Filters_Axis2 = new Cls_Filters();

			// The first Axis2 slot named "Extra1" wins. With no match, the Axis2 settings keep
			// their earlier values.
			if (MyForm._AxisAssignments._Axis2DOF1 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF2 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF3 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF4 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF5 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF6 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
			}

			// The washout gain is checked before traction loss: a nonzero gain suppresses the
			// traction-loss washout for this axis.
			if (Extra1_Filter_WashoutGain_Axis2 != 0) { Extra1_Filters_Axis2.StartWashout(Extra1_Filter_WashoutGain_Axis2, Extra1_Filter_WashoutReturn_Axis2); }
			else if (Extra1_Filter_TractionLoss_Axis2 != 0) { Extra1_Filters_Axis2.StartWashout_TractionLoss(Extra1_Filter_TractionLoss_Axis2); }

			// A zero smoothing value leaves smoothing unstarted on this axis's filter object.
			if (Extra1_Filter_Smoothing_Axis2 != 0) { Extra1_Filters_Axis2.Smoothing_Start(Extra1_Filter_Smoothing_Axis2); }

			// Setting the shared flag here also keeps any other axis loops running, since they all
			// poll this one field.
			Output_Calulations_Running = true;
			new System.Threading.Thread(OutputExtra1_Axis2) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for axis 2. It reads the same _Extra1_Input as the other axes but filters it
		/// with axis 2's own settings.
		/// </summary>
		private void OutputExtra1_Axis2()
		{
			while (Output_Calulations_Running)
			{
				// One input snapshot per pass keeps all four stages consistent within the pass.
				Extra1_Output_Axis2 = _Extra1_Input;
				Extra1_Output_Axis2 = Extra1_Filters_Axis2.DeadZone(Extra1_Output_Axis2, Extra1_Filter_DeadZone_Axis2);
				Extra1_Output_Axis2 = Extra1_Filters_Axis2.Washout_SetGet(Extra1_Output_Axis2);
				Extra1_Output_Axis2 = Extra1_Filters_Axis2.WashoutTractionLoss_SetGet(Extra1_Output_Axis2);
				Extra1_Output_Axis2 = Extra1_Filters_Axis2.Smoothing(Extra1_Output_Axis2);
				// Only the finished value is published to _OutputExtra1_Axis2.
				_OutputExtra1_Axis2 = Extra1_Output_Axis2;

				// The pause between passes keeps this loop from spinning a core at full speed.
				System.Threading.Thread.Sleep(1);
			}
		}

		/// <summary>
		/// Same steps as the axis 1 start method, but it reads the Axis3 DOF slots.
		/// </summary>
		private void Start_OutputExtra1_Axis3()
		{
			// A new filter object for axis 3 keeps its state apart from the other axes.
			Extra1_Filters_Axis3 = new Cls_Filters();

			// The first Axis3 slot named "Extra1" wins. Later matches are ignored, and with no
			// match the earlier values stay.
			if (MyForm._AxisAssignments._Axis3DOF1 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF2 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF3 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF4 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF5 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF6 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
			}

			// Traction-loss washout starts only when the washout gain is zero.
			if (Extra1_Filter_WashoutGain_Axis3 != 0) { Extra1_Filters_Axis3.StartWashout(Extra1_Filter_WashoutGain_Axis3, Extra1_Filter_WashoutReturn_Axis3); }
			else if (Extra1_Filter_TractionLoss_Axis3 != 0) { Extra1_Filters_Axis3.StartWashout_TractionLoss(Extra1_Filter_TractionLoss_Axis3); }

			// Smoothing starts only for a nonzero setting, whichever washout mode was chosen.
			if (Extra1_Filter_Smoothing_Axis3 != 0) { Extra1_Filters_Axis3.Smoothing_Start(Extra1_Filter_Smoothing_Axis3); }

			// This shared flag is what stops every axis loop when it is cleared.
			Output_Calulations_Running = true;
			new System.Threading.Thread(OutputExtra1_Axis3) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for axis 3, with the same stage order as the other axes.
		/// </summary>
		private void OutputExtra1_Axis3()
		{
			while (Output_Calulations_Running)
			{
				// Reads the shared input once per pass.
				Extra1_Output_Axis3 = _Extra1_Input;
				Extra1_Output_Axis3 = Extra1_Filters_Axis3.DeadZone(Extra1_Output_Axis3, Extra1_Filter_DeadZone_Axis3);
				Extra1_Output_Axis3 = Extra1_Filters_Axis3.Washout_SetGet(Extra1_Output_Axis3);
				Extra1_Output_Axis3 = Extra1_Filters_Axis3.WashoutTractionLoss_SetGet(Extra1_Output_Axis3);
				Extra1_Output_Axis3 = Extra1_Filters_Axis3.Smoothing(Extra1_Output_Axis3);
				// Publishes only the fully filtered value.
				_OutputExtra1_Axis3 = Extra1_Output_Axis3;

				// The sleep limits the pass rate, and the real interval depends on the operating
				// system timer.
				System.Threading.Thread.Sleep(1);
			}
		}

		/// <summary>
		/// Same steps as the axis 1 start method, but it reads the Axis4 DOF slots.
		/// </summary>
		private void Start_OutputExtra1_Axis4()
		{
			// A new filter object for axis 4 keeps its state apart from the other axes.
			Extra1_Filters_Axis4 = new Cls_Filters();

			// The first Axis4 slot named "Extra1" wins. With no match, the Axis4 fields keep their
			// earlier values.
			if (MyForm._AxisAssignments._Axis4DOF1 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF2 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF3 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF4 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF5 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF6 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
			}

			// Washout gain beats traction loss: both nonzero starts only the washout.
			if (Extra1_Filter_WashoutGain_Axis4 != 0) { Extra1_Filters_Axis4.StartWashout(Extra1_Filter_WashoutGain_Axis4, Extra1_Filter_WashoutReturn_Axis4); }
			else if (Extra1_Filter_TractionLoss_Axis4 != 0) { Extra1_Filters_Axis4.StartWashout_TractionLoss(Extra1_Filter_TractionLoss_Axis4); }

			// Smoothing is started only for a nonzero setting.
			if (Extra1_Filter_Smoothing_Axis4 != 0) { Extra1_Filters_Axis4.Smoothing_Start(Extra1_Filter_Smoothing_Axis4); }

			// Set before the thread starts so the first loop check passes.
			Output_Calulations_Running = true;
			// A background thread, so it does not keep the application alive at shutdown.
			new System.Threading.Thread(OutputExtra1_Axis4) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for axis 4. It runs until the shared flag is cleared.
		/// </summary>
		private void OutputExtra1_Axis4()
		{
			while (Output_Calulations_Running)
			{
				// Takes a snapshot of the shared input for this pass.
				Extra1_Output_Axis4 = _Extra1_Input;
				Extra1_Output_Axis4 = Extra1_Filters_Axis4.DeadZone(Extra1_Output_Axis4, Extra1_Filter_DeadZone_Axis4);
				Extra1_Output_Axis4 = Extra1_Filters_Axis4.Washout_SetGet(Extra1_Output_Axis4);
				Extra1_Output_Axis4 = Extra1_Filters_Axis4.WashoutTractionLoss_SetGet(Extra1_Output_Axis4);
				Extra1_Output_Axis4 = Extra1_Filters_Axis4.Smoothing(Extra1_Output_Axis4);
				// Publishes the final value, so readers never see an intermediate stage result.
				_OutputExtra1_Axis4 = Extra1_Output_Axis4;

				// Yields between passes, so the update rate is bounded by this sleep plus the
				// filter work.
				System.Threading.Thread.Sleep(1);
			}
		}
	}
}
