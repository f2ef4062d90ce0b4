/*
 * Feeds the shared roll input to axes 5 and 6 and the shared pitch input to axes 1 and 2. Each
 * axis has its own filter chain on its own background thread. Each Start_ method builds a fresh
 * Cls_Filters, copies five filter settings from the first matching DOF slot of that axis on
 * MyForm._AxisAssignments, and turns on washout or traction-loss washout and smoothing as those
 * settings ask. It then raises Output_Calulations_Running and launches the matching Output loop.
 * Every loop samples the input, filters it, publishes the result and sleeps 1 ms, and all four
 * loops share the one running flag.
 */
using AxisAssignments_PluginAPI;
using System.Threading;
using System.Windows.Forms;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
	public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
	{
		/// <summary>
		/// Prepares and launches the roll chain for axis 5. The settings are copied and the filter
		/// is started before the thread begins, because the loop uses these fields from its very
		/// first pass.
		/// </summary>
		private void Start_OutputRoll_Axis5()
		{
			// A new instance is created on every start, so washout and smoothing state from an
			// earlier run does not carry over. A loop that is still running reads this field on
			// each pass and would move to the new instance.
			this.Roll_Filters_Axis5 = new Cls_Filters();
			// The slots are checked in order from DOF1 to DOF6, and the first slot holding exactly
			// "Roll" supplies every filter setting. A later slot that also holds "Roll" is
			// ignored. The compare is case-sensitive, so "roll" does not match, and a null slot
			// does not match either.
			if (this.MyForm._AxisAssignments._Axis5DOF1 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF1_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF1_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF1_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF1_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis5DOF2 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF2_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF2_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF2_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF2_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis5DOF3 == "Roll")
			{
				// Example: with _Axis5DOF1 = "Pitch" and _Axis5DOF3 = "Roll", the first two tests
				// fail and these DOF3 settings are the ones copied.
				this.Roll_Filter_DeadZone_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF3_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF3_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF3_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF3_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis5DOF4 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF4_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF4_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF4_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF4_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis5DOF5 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF5_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF5_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF5_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF5_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis5DOF6 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF6_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF6_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF6_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis5 = this.MyForm._AxisAssignments._Axis5_DOF6_Filter_TractionLoss;
			}
			// The two washout kinds are exclusive here. A nonzero gain starts plain washout, and
			// the traction-loss setting is then never passed on. Example: gain 0.5 with traction
			// loss 3 calls only StartWashout(0.5, return), while gain 0 with traction loss 3 calls
			// only StartWashout_TractionLoss(3). If no slot held "Roll", these tests see the
			// fields' earlier values.
			if (this.Roll_Filter_WashoutGain_Axis5 != 0.0)
			{
				// The washout return setting is used only by this call, so it has no effect while
				// the gain is zero.
				this.Roll_Filters_Axis5.StartWashout(this.Roll_Filter_WashoutGain_Axis5, this.Roll_Filter_WashoutReturn_Axis5);
			}
			else if (this.Roll_Filter_TractionLoss_Axis5 != 0)
			{
				// Reached only when the washout gain is zero and the traction-loss setting is not.
				this.Roll_Filters_Axis5.StartWashout_TractionLoss(this.Roll_Filter_TractionLoss_Axis5);
			}
			// Smoothing is tested on its own, so it can run with either washout kind or with
			// neither.
			if (this.Roll_Filter_Smoothing_Axis5 != 0)
			{
				this.Roll_Filters_Axis5.Smoothing_Start(this.Roll_Filter_Smoothing_Axis5);
			}
			// Set before the thread starts so the loop's first check passes. The same flag governs
			// every output loop in the class, so clearing it stops all four axes, not only this
			// one.
			this.Output_Calulations_Running = true;
			// No reference to the thread is kept, so clearing Output_Calulations_Running is the
			// only way shown to end it.
			new Thread(new ThreadStart(this.OutputRoll_Axis5))
			{
				// A background thread does not keep the process alive once the foreground threads
				// end, so a loop that is never stopped does not hold up shutdown.
				IsBackground = true
			}.Start();
		}

		/// <summary>
		/// Body of the thread started by Start_OutputRoll_Axis5. Each pass takes the current value
		/// of _Roll_Input rather than a queue of values, so input changes that happen between two
		/// passes are never seen.
		/// </summary>
		private void OutputRoll_Axis5()
		{
			// The flag is tested once per pass, so after it is cleared the pass in progress still
			// finishes and writes one more output.
			while (this.Output_Calulations_Running)
			{
				// Axis 6 reads the same _Roll_Input, but each axis has its own Cls_Filters and
				// settings, so the two outputs can differ.
				this.Roll_Output_Axis5 = this._Roll_Input;
				// Dead zone runs first, so the washout and smoothing stages work on the dead-zoned
				// value rather than the raw input.
				this.Roll_Output_Axis5 = this.Roll_Filters_Axis5.DeadZone(this.Roll_Output_Axis5, this.Roll_Filter_DeadZone_Axis5);
				// Both washout stages are called on every pass, whichever of them, if either, was
				// started in Start_OutputRoll_Axis5.
				this.Roll_Output_Axis5 = this.Roll_Filters_Axis5.Washout_SetGet(this.Roll_Output_Axis5);
				this.Roll_Output_Axis5 = this.Roll_Filters_Axis5.WashoutTractionLoss_SetGet(this.Roll_Output_Axis5);
				// Smoothing runs last, on the value that came out of both washout stages.
				this.Roll_Output_Axis5 = this.Roll_Filters_Axis5.Smoothing(this.Roll_Output_Axis5);
				// Only the finished value reaches _OutputRoll_Axis5. Roll_Output_Axis5 holds each
				// intermediate stage during the pass, so a reader of it may see a partly filtered
				// value.
				this._OutputRoll_Axis5 = this.Roll_Output_Axis5;
				// Sleep(1) pauses for at least about a millisecond, and often longer depending on
				// the system timer resolution. That pause sets the loop rate and keeps the loop
				// from spinning.
				Thread.Sleep(1);
			}
		}

		/// <summary>
		/// Same setup as Start_OutputRoll_Axis5, but it reads the _Axis6 slots and settings into
		/// the Roll_*_Axis6 fields and launches OutputRoll_Axis6.
		/// </summary>
		private void Start_OutputRoll_Axis6()
		{
			// Replacing the instance drops any washout or smoothing state that axis 6 built up in
			// an earlier run.
			this.Roll_Filters_Axis6 = new Cls_Filters();
			// The first exact, case-sensitive "Roll" among DOF1 to DOF6 wins. With no match, the
			// Roll_Filter_*_Axis6 fields keep their earlier values.
			if (this.MyForm._AxisAssignments._Axis6DOF1 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF1_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF1_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF1_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF1_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis6DOF2 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF2_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF2_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF2_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF2_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis6DOF3 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF3_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF3_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF3_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF3_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis6DOF4 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF4_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF4_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF4_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF4_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis6DOF5 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF5_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF5_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF5_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF5_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis6DOF6 == "Roll")
			{
				this.Roll_Filter_DeadZone_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF6_Filter_DeadZone;
				this.Roll_Filter_WashoutGain_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutGain;
				this.Roll_Filter_Smoothing_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF6_Filter_Smoothing;
				this.Roll_Filter_WashoutReturn_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF6_Filter_WashoutReturn;
				this.Roll_Filter_TractionLoss_Axis6 = this.MyForm._AxisAssignments._Axis6_DOF6_Filter_TractionLoss;
			}
			// As for axis 5, a nonzero washout gain means the traction-loss setting is ignored,
			// and traction-loss washout starts only when the gain is zero.
			if (this.Roll_Filter_WashoutGain_Axis6 != 0.0)
			{
				this.Roll_Filters_Axis6.StartWashout(this.Roll_Filter_WashoutGain_Axis6, this.Roll_Filter_WashoutReturn_Axis6);
			}
			else if (this.Roll_Filter_TractionLoss_Axis6 != 0)
			{
				this.Roll_Filters_Axis6.StartWashout_TractionLoss(this.Roll_Filter_TractionLoss_Axis6);
			}
			// Independent of the washout choice above.
			if (this.Roll_Filter_Smoothing_Axis6 != 0)
			{
				this.Roll_Filters_Axis6.Smoothing_Start(this.Roll_Filter_Smoothing_Axis6);
			}
			// This shared flag also keeps the other axes' loops running, and clearing it ends them
			// all.
			this.Output_Calulations_Running = true;
			new Thread(new ThreadStart(this.OutputRoll_Axis6))
			{
				IsBackground = true
			}.Start();
		}

		/// <summary>
		/// Loop for axis 6. It reads the same roll input as axis 5 but uses its own filter
		/// instance, settings and output fields.
		/// </summary>
		private void OutputRoll_Axis6()
		{
			while (this.Output_Calulations_Running)
			{
				// A fresh sample is taken each pass, and the stage order (dead zone, washout,
				// traction-loss washout, smoothing) matches axis 5.
				this.Roll_Output_Axis6 = this._Roll_Input;
				this.Roll_Output_Axis6 = this.Roll_Filters_Axis6.DeadZone(this.Roll_Output_Axis6, this.Roll_Filter_DeadZone_Axis6);
				this.Roll_Output_Axis6 = this.Roll_Filters_Axis6.Washout_SetGet(this.Roll_Output_Axis6);
				this.Roll_Output_Axis6 = this.Roll_Filters_Axis6.WashoutTractionLoss_SetGet(this.Roll_Output_Axis6);
				this.Roll_Output_Axis6 = this.Roll_Filters_Axis6.Smoothing(this.Roll_Output_Axis6);
				// Only the fully filtered value is published. Roll_Output_Axis6 holds the partial
				// results within the pass.
				this._OutputRoll_Axis6 = this.Roll_Output_Axis6;
				Thread.Sleep(1);
			}
		}

		/// <summary>
		/// Prepares and launches the pitch chain for axis 1 from that axis's DOF slots, in the same
		/// way as the roll axes.
		/// </summary>
		private void Start_OutputPitch_Axis1()
		{
			// A new instance drops any state built up in an earlier run, and a running loop would
			// pick it up on its next pass.
			this.Pitch_Filters_Axis1 = new Cls_Filters();
			// The first of DOF1 to DOF6 that holds exactly "Pitch" wins, with a case-sensitive
			// compare. A null slot does not match. If no slot matches, the
			// Pitch_Filter_*_Axis1 fields keep their prior values.
			if (this.MyForm._AxisAssignments._Axis1DOF1 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis1DOF2 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis1DOF3 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis1DOF4 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis1DOF5 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis1DOF6 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis1 = this.MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
			}
			// Exclusive choice: with a nonzero washout gain, the traction-loss value is not used.
			// Example: gain 0, traction loss 2 calls only StartWashout_TractionLoss(2).
			if (this.Pitch_Filter_WashoutGain_Axis1 != 0.0)
			{
				this.Pitch_Filters_Axis1.StartWashout(this.Pitch_Filter_WashoutGain_Axis1, this.Pitch_Filter_WashoutReturn_Axis1);
			}
			else if (this.Pitch_Filter_TractionLoss_Axis1 != 0)
			{
				this.Pitch_Filters_Axis1.StartWashout_TractionLoss(this.Pitch_Filter_TractionLoss_Axis1);
			}
			// Smoothing is started whatever washout choice was made above.
			if (this.Pitch_Filter_Smoothing_Axis1 != 0)
			{
				this.Pitch_Filters_Axis1.Smoothing_Start(this.Pitch_Filter_Smoothing_Axis1);
			}
			// Shared with every other output loop, and it is raised before the thread starts so
			// the loop's first check passes.
			this.Output_Calulations_Running = true;
			new Thread(new ThreadStart(this.OutputPitch_Axis1))
			{
				IsBackground = true
			}.Start();
		}

		/// <summary>
		/// Pitch loop for axis 1. It runs until the shared flag is cleared and finishes the pass in
		/// progress before it stops.
		/// </summary>
		private void OutputPitch_Axis1()
		{
			while (this.Output_Calulations_Running)
			{
				// Takes the latest _Pitch_Input each pass, so only the value present at sampling
				// time is filtered.
				this.Pitch_Output_Axis1 = this._Pitch_Input;
				this.Pitch_Output_Axis1 = this.Pitch_Filters_Axis1.DeadZone(this.Pitch_Output_Axis1, this.Pitch_Filter_DeadZone_Axis1);
				this.Pitch_Output_Axis1 = this.Pitch_Filters_Axis1.Washout_SetGet(this.Pitch_Output_Axis1);
				this.Pitch_Output_Axis1 = this.Pitch_Filters_Axis1.WashoutTractionLoss_SetGet(this.Pitch_Output_Axis1);
				this.Pitch_Output_Axis1 = this.Pitch_Filters_Axis1.Smoothing(this.Pitch_Output_Axis1);
				// _OutputPitch_Axis1 only ever receives a value that has passed through all four
				// stages.
				this._OutputPitch_Axis1 = this.Pitch_Output_Axis1;
				Thread.Sleep(1);
			}
		}

		/// <summary>
		/// Same setup as Start_OutputPitch_Axis1, but it reads the _Axis2 slots and settings and
		/// launches OutputPitch_Axis2.
		/// </summary>
		private void Start_OutputPitch_Axis2()
		{
			this.Pitch_Filters_Axis2 = new Cls_Filters();
			// The first exact "Pitch" among DOF1 to DOF6 supplies every setting, and a later
			// matching slot is ignored. With no match, the Pitch_Filter_*_Axis2 fields keep their
			// earlier values.
			if (this.MyForm._AxisAssignments._Axis2DOF1 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis2DOF2 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis2DOF3 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis2DOF4 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis2DOF5 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
			}
			else if (this.MyForm._AxisAssignments._Axis2DOF6 == "Pitch")
			{
				this.Pitch_Filter_DeadZone_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
				this.Pitch_Filter_WashoutGain_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
				this.Pitch_Filter_Smoothing_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
				this.Pitch_Filter_WashoutReturn_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
				this.Pitch_Filter_TractionLoss_Axis2 = this.MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
			}
			// A nonzero washout gain wins over the traction-loss setting, so at most one of the
			// two washout kinds is started.
			if (this.Pitch_Filter_WashoutGain_Axis2 != 0.0)
			{
				this.Pitch_Filters_Axis2.StartWashout(this.Pitch_Filter_WashoutGain_Axis2, this.Pitch_Filter_WashoutReturn_Axis2);
			}
			else if (this.Pitch_Filter_TractionLoss_Axis2 != 0)
			{
				this.Pitch_Filters_Axis2.StartWashout_TractionLoss(this.Pitch_Filter_TractionLoss_Axis2);
			}
			if (this.Pitch_Filter_Smoothing_Axis2 != 0)
			{
				this.Pitch_Filters_Axis2.Smoothing_Start(this.Pitch_Filter_Smoothing_Axis2);
			}
			// Setting the shared flag here also lets any other loop that is still running carry
			// on.
			this.Output_Calulations_Running = true;
			new Thread(new ThreadStart(this.OutputPitch_Axis2))
			{
				IsBackground = true
			}.Start();
		}

		/// <summary>
		/// Pitch loop for axis 2. It shares _Pitch_Input with axis 1 but uses a separate filter
		/// instance, so the filter states never mix.
		/// </summary>
		private void OutputPitch_Axis2()
		{
			while (this.Output_Calulations_Running)
			{
				// Same stage order as the other loops: dead zone, washout, traction-loss washout,
				// then smoothing.
				this.Pitch_Output_Axis2 = this._Pitch_Input;
				this.Pitch_Output_Axis2 = this.Pitch_Filters_Axis2.DeadZone(this.Pitch_Output_Axis2, this.Pitch_Filter_DeadZone_Axis2);
				this.Pitch_Output_Axis2 = this.Pitch_Filters_Axis2.Washout_SetGet(this.Pitch_Output_Axis2);
				this.Pitch_Output_Axis2 = this.Pitch_Filters_Axis2.WashoutTractionLoss_SetGet(this.Pitch_Output_Axis2);
				this.Pitch_Output_Axis2 = this.Pitch_Filters_Axis2.Smoothing(this.Pitch_Output_Axis2);
				// Publishes only the finished value, so readers never see an intermediate stage.
				this._OutputPitch_Axis2 = this.Pitch_Output_Axis2;
				// The pause of at least about a millisecond sets the loop rate for this axis.
				Thread.Sleep(1);
			}
		}
	}
}
