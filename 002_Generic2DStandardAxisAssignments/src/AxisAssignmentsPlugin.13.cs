/*
 * Routes the Extra1 input to axes 5 and 6 and the Extra2 input to axes 1 and 2, passing each
 * through its own filter chain. Each Start_ method creates a new Cls_Filters, copies the filter
 * settings from the first DOF slot on its axis named for that input, and arms washout or
 * traction-loss washout, plus smoothing, on that object. It then sets the shared running flag and
 * launches a background thread on the paired Output method. That loop reads the input field,
 * applies dead zone, washout, traction-loss washout and smoothing in that order, and writes the
 * result to the axis output field. All four loops test the same Output_Calulations_Running flag,
 * so clearing it ends every one of them after its current pass.
 */
using System.Threading;
using System.Windows.Forms;
using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
	public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
	{
		/// <summary>
		/// Prepares the axis 5 filter for Extra1 and starts its worker thread. The filter must be
		/// fully configured before the thread starts, because the loop uses these fields from its
		/// first pass.
		/// </summary>
		private void Start_OutputExtra1_Axis5()
		{
			// A new filter object is built on every call. The loop reads this field on each pass,
			// so a replacement also reaches any axis 5 loop that is already running.
			Extra1_Filters_Axis5 = new Cls_Filters();
			// The DOF slots are checked in order 1 to 6 and the first slot whose name equals
			// "Extra1" wins. The comparison is case-sensitive. If no
			// slot matches, the settings fields keep whatever values they held before this call.
			if (MyForm._AxisAssignments._Axis5DOF1 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis5DOF2 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis5DOF3 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis5DOF4 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis5DOF5 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis5DOF6 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis5 = MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
			}
			// A non-zero washout gain takes priority. Traction-loss washout is armed only when the
			// gain is exactly 0.0. For example, gain 0.5 with traction loss 3 arms only
			// StartWashout, while gain 0 with traction loss 3 arms only StartWashout_TractionLoss.
			// When both are zero, neither is armed.
			if (Extra1_Filter_WashoutGain_Axis5 != 0.0)
			{
				Extra1_Filters_Axis5.StartWashout(Extra1_Filter_WashoutGain_Axis5, Extra1_Filter_WashoutReturn_Axis5);
			}
			else if (Extra1_Filter_TractionLoss_Axis5 != 0)
			{
				Extra1_Filters_Axis5.StartWashout_TractionLoss(Extra1_Filter_TractionLoss_Axis5);
			}
			// Smoothing is armed independently of the washout choice, so it can be combined with
			// either washout mode or with neither.
			if (Extra1_Filter_Smoothing_Axis5 != 0)
			{
				Extra1_Filters_Axis5.Smoothing_Start(Extra1_Filter_Smoothing_Axis5);
			}
			// The flag must be true before the thread starts. Otherwise the loop's first check
			// could fail and the thread would exit without producing any output.
			Output_Calulations_Running = true;
			// A background thread does not keep the process alive once the foreground threads have
			// ended.
			new Thread(OutputExtra1_Axis5) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for Extra1 on axis 5. It runs until Output_Calulations_Running is cleared
		/// and recomputes the output from the latest input on every pass.
		/// </summary>
		private void OutputExtra1_Axis5()
		{
			while (Output_Calulations_Running)
			{
				// The input is sampled once per pass, so a change written to _Extra1_Input
				// mid-pass is picked up on the next iteration.
				Extra1_Output_Axis5 = _Extra1_Input;
				// Dead zone is applied first, so the washout and smoothing stages only ever see
				// values that have already passed the dead-zone threshold.
				Extra1_Output_Axis5 = Extra1_Filters_Axis5.DeadZone(Extra1_Output_Axis5, Extra1_Filter_DeadZone_Axis5);
				// Both washout stages are called on every pass, whichever one was armed in the
				// Start method. Each stage's result feeds the next.
				Extra1_Output_Axis5 = Extra1_Filters_Axis5.Washout_SetGet(Extra1_Output_Axis5);
				Extra1_Output_Axis5 = Extra1_Filters_Axis5.WashoutTractionLoss_SetGet(Extra1_Output_Axis5);
				// Smoothing runs last, on the washed-out value.
				Extra1_Output_Axis5 = Extra1_Filters_Axis5.Smoothing(Extra1_Output_Axis5);
				// Only the finished value is copied to the published field. Extra1_Output_Axis5
				// holds intermediate stage results during the pass, so readers should use
				// _OutputExtra1_Axis5.
				_OutputExtra1_Axis5 = Extra1_Output_Axis5;
				// Sleeps for at least about one millisecond between passes. The real interval
				// depends on the system timer resolution, so the update rate can be lower than
				// 1000 per second.
				Thread.Sleep(1);
			}
		}
		
		
		/// <summary>
		/// Same setup as the axis 5 version, reading the axis 6 DOF slots and filling the Extra1
		/// axis 6 fields.
		/// </summary>
		private void Start_OutputExtra1_Axis6()
		{
			Extra1_Filters_Axis6 = new Cls_Filters();
			// Slots are tested from DOF1 to DOF6 and the first exact "Extra1" match is used. If
			// none matches, the axis 6 settings keep their earlier values while the filter object
			// is still replaced.
			if (MyForm._AxisAssignments._Axis6DOF1 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis6DOF2 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis6DOF3 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis6DOF4 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis6DOF5 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis6DOF6 == "Extra1")
			{
				Extra1_Filter_DeadZone_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
				Extra1_Filter_WashoutGain_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
				Extra1_Filter_Smoothing_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
				Extra1_Filter_WashoutReturn_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
				Extra1_Filter_TractionLoss_Axis6 = MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
			}
			// Washout gain wins over traction loss here too. The traction-loss branch runs only
			// when the gain is exactly 0.0.
			if (Extra1_Filter_WashoutGain_Axis6 != 0.0)
			{
				Extra1_Filters_Axis6.StartWashout(Extra1_Filter_WashoutGain_Axis6, Extra1_Filter_WashoutReturn_Axis6);
			}
			else if (Extra1_Filter_TractionLoss_Axis6 != 0)
			{
				Extra1_Filters_Axis6.StartWashout_TractionLoss(Extra1_Filter_TractionLoss_Axis6);
			}
			// Smoothing is started only for a non-zero setting, independently of the washout
			// branch above.
			if (Extra1_Filter_Smoothing_Axis6 != 0)
			{
				Extra1_Filters_Axis6.Smoothing_Start(Extra1_Filter_Smoothing_Axis6);
			}
			// Setting the shared flag again has no effect on loops already running, since they
			// only ever test it for true.
			Output_Calulations_Running = true;
			// Starts a second, separate background loop that shares the Extra1 input with axis 5
			// but has its own filter object.
			new Thread(OutputExtra1_Axis6) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for Extra1 on axis 6. Its filter state is separate from axis 5, so the two
		/// axes can output different values from the same input.
		/// </summary>
		private void OutputExtra1_Axis6()
		{
			while (Output_Calulations_Running)
			{
				// Reads the same _Extra1_Input field that the axis 5 loop reads.
				Extra1_Output_Axis6 = _Extra1_Input;
				// The chain order matches axis 5: dead zone, washout, traction-loss washout, then
				// smoothing.
				Extra1_Output_Axis6 = Extra1_Filters_Axis6.DeadZone(Extra1_Output_Axis6, Extra1_Filter_DeadZone_Axis6);
				Extra1_Output_Axis6 = Extra1_Filters_Axis6.Washout_SetGet(Extra1_Output_Axis6);
				Extra1_Output_Axis6 = Extra1_Filters_Axis6.WashoutTractionLoss_SetGet(Extra1_Output_Axis6);
				Extra1_Output_Axis6 = Extra1_Filters_Axis6.Smoothing(Extra1_Output_Axis6);
				// Publishes only the fully filtered value for axis 6.
				_OutputExtra1_Axis6 = Extra1_Output_Axis6;
				// Yields for about a millisecond so the loop does not spin continuously.
				Thread.Sleep(1);
			}
		}
		
		
		/// <summary>
		/// Prepares the Extra2 filter for axis 1. It follows the same pattern as the Extra1 methods
		/// but matches the name "Extra2" and reads the axis 1 DOF slots.
		/// </summary>
		private void Start_OutputExtra2_Axis1()
		{
			Extra2_Filters_Axis1 = new Cls_Filters();
			// The comparison is exact and case-sensitive, so a slot named "extra2" would not
			// match.
			if (MyForm._AxisAssignments._Axis1DOF1 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF2 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF3 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF4 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF5 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF6 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
			}
			// Washout gain takes priority over traction loss. For example, gain 1.0 with traction
			// loss 2 arms only StartWashout with the axis 1 return setting.
			if (Extra2_Filter_WashoutGain_Axis1 != 0.0)
			{
				Extra2_Filters_Axis1.StartWashout(Extra2_Filter_WashoutGain_Axis1, Extra2_Filter_WashoutReturn_Axis1);
			}
			else if (Extra2_Filter_TractionLoss_Axis1 != 0)
			{
				Extra2_Filters_Axis1.StartWashout_TractionLoss(Extra2_Filter_TractionLoss_Axis1);
			}
			// Smoothing is armed whenever its setting is non-zero, regardless of which washout was
			// chosen.
			if (Extra2_Filter_Smoothing_Axis1 != 0)
			{
				Extra2_Filters_Axis1.Smoothing_Start(Extra2_Filter_Smoothing_Axis1);
			}
			// Raises the flag shared by all four loops before the axis 1 thread begins its first
			// check.
			Output_Calulations_Running = true;
			// Starts the axis 1 worker as a background thread.
			new Thread(OutputExtra2_Axis1) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for Extra2 on axis 1. It reads _Extra2_Input rather than the Extra1 input.
		/// </summary>
		private void OutputExtra2_Axis1()
		{
			while (Output_Calulations_Running)
			{
				// Samples the Extra2 input once per pass.
				Extra2_Output_Axis1 = _Extra2_Input;
				// The dead-zone threshold comes from the slot chosen in Start_OutputExtra2_Axis1,
				// or from an earlier value if no slot matched.
				Extra2_Output_Axis1 = Extra2_Filters_Axis1.DeadZone(Extra2_Output_Axis1, Extra2_Filter_DeadZone_Axis1);
				Extra2_Output_Axis1 = Extra2_Filters_Axis1.Washout_SetGet(Extra2_Output_Axis1);
				Extra2_Output_Axis1 = Extra2_Filters_Axis1.WashoutTractionLoss_SetGet(Extra2_Output_Axis1);
				Extra2_Output_Axis1 = Extra2_Filters_Axis1.Smoothing(Extra2_Output_Axis1);
				// Writes the finished axis 1 value to the published field.
				_OutputExtra2_Axis1 = Extra2_Output_Axis1;
				// The sleep sets the pace of this loop and limits how often the output changes.
				Thread.Sleep(1);
			}
		}
		

		/// <summary>
		/// Prepares the Extra2 filter for axis 2 from the axis 2 DOF slots and starts its worker
		/// thread.
		/// </summary>
		private void Start_OutputExtra2_Axis2()
		{
			Extra2_Filters_Axis2 = new Cls_Filters();
			// The first slot named exactly "Extra2" supplies all five settings. If no slot
			// matches, the previous field values remain in use.
			if (MyForm._AxisAssignments._Axis2DOF1 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF2 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF3 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF4 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF5 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF6 == "Extra2")
			{
				Extra2_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
				Extra2_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
				Extra2_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
				Extra2_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
				Extra2_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
			}
			// Only one washout mode is armed, and a non-zero washout gain takes priority over
			// traction loss.
			if (Extra2_Filter_WashoutGain_Axis2 != 0.0)
			{
				Extra2_Filters_Axis2.StartWashout(Extra2_Filter_WashoutGain_Axis2, Extra2_Filter_WashoutReturn_Axis2);
			}
			else if (Extra2_Filter_TractionLoss_Axis2 != 0)
			{
				Extra2_Filters_Axis2.StartWashout_TractionLoss(Extra2_Filter_TractionLoss_Axis2);
			}
			// Smoothing is armed only when its setting is non-zero.
			if (Extra2_Filter_Smoothing_Axis2 != 0)
			{
				Extra2_Filters_Axis2.Smoothing_Start(Extra2_Filter_Smoothing_Axis2);
			}
			// The flag must be set before the thread starts, or the loop could exit on its first
			// check.
			Output_Calulations_Running = true;
			// Starts the axis 2 worker as a background thread with its own filter object.
			new Thread(OutputExtra2_Axis2) { IsBackground = true }.Start();
		}

		/// <summary>
		/// Worker loop for Extra2 on axis 2, independent of the axis 1 loop apart from the shared
		/// input and the running flag.
		/// </summary>
		private void OutputExtra2_Axis2()
		{
			while (Output_Calulations_Running)
			{
				// Reads the same _Extra2_Input field as the axis 1 loop.
				Extra2_Output_Axis2 = _Extra2_Input;
				// Each stage takes the previous stage's output, so changing the call order changes
				// the result.
				Extra2_Output_Axis2 = Extra2_Filters_Axis2.DeadZone(Extra2_Output_Axis2, Extra2_Filter_DeadZone_Axis2);
				Extra2_Output_Axis2 = Extra2_Filters_Axis2.Washout_SetGet(Extra2_Output_Axis2);
				Extra2_Output_Axis2 = Extra2_Filters_Axis2.WashoutTractionLoss_SetGet(Extra2_Output_Axis2);
				Extra2_Output_Axis2 = Extra2_Filters_Axis2.Smoothing(Extra2_Output_Axis2);
				// Publishes the axis 2 result only after every stage has run.
				_OutputExtra2_Axis2 = Extra2_Output_Axis2;
				// Waits about a millisecond before the next pass.
				Thread.Sleep(1);
			}
		}
	}
}
