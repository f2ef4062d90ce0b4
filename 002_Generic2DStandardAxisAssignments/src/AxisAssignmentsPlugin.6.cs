/*
 * Runs the heave channel for up to four output axes. For each axis, a Start method finds the first
 * of six DOF slots on MyForm._AxisAssignments named "Heave", copies that slot's filter settings
 * into per-axis fields, primes a new Cls_Filters object and launches a background thread. That
 * thread keeps reading the shared _Heave_Input, passes it through the filter chain and publishes
 * the result to the axis's _OutputHeave field. A Start method must run before its loop, because
 * the loop uses the filter object and settings it prepares, and all four loops share the
 * Output_Calulations_Running flag.
 */
using System.Threading;
using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin;

public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
{
    /// <summary>
    /// Builds the axis 1 heave filter and starts its worker thread. The slot checks form an else-if
    /// chain, so an earlier slot wins. For example, with _Axis1DOF1 = "Roll" and _Axis1DOF2 =
    /// "Heave", the DOF2 settings are used and a later "Heave" in DOF3 is ignored. The match is an
    /// exact, case-sensitive string comparison.
    /// </summary>
    private void Start_OutputHeave_Axis1()
    {
        // A new filter object is created on every call, and the priming calls below act on this
        // object, not on one from an earlier start.
        Heave_Filters_Axis1 = new Cls_Filters();
        // If no slot matches, none of the five settings fields is assigned, and the priming tests
        // below act on whatever values those fields already held.
        if (MyForm._AxisAssignments._Axis1DOF1 == "Heave")
        {
            Heave_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis1DOF2 == "Heave")
        {
            Heave_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis1DOF3 == "Heave")
        {
            Heave_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis1DOF4 == "Heave")
        {
            Heave_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis1DOF5 == "Heave")
        {
            Heave_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis1DOF6 == "Heave")
        {
            Heave_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
        }

        // Washout and traction loss are exclusive here. A nonzero washout gain starts washout, and
        // the traction loss setting is then not used even if nonzero. Traction loss starts only
        // when the gain is exactly 0. For example, gain 0 and traction loss 5 lead to
        // StartWashout_TractionLoss(5).
        if (Heave_Filter_WashoutGain_Axis1 != 0d)
            Heave_Filters_Axis1.StartWashout(Heave_Filter_WashoutGain_Axis1, Heave_Filter_WashoutReturn_Axis1);
        else if (Heave_Filter_TractionLoss_Axis1 != 0)
            Heave_Filters_Axis1.StartWashout_TractionLoss(Heave_Filter_TractionLoss_Axis1);
        // Smoothing is primed independently of the washout choice. It can run alongside either
        // washout mode or on its own, and a zero value leaves it unprimed.
        if (Heave_Filter_Smoothing_Axis1 != 0)
            Heave_Filters_Axis1.Smoothing_Start(Heave_Filter_Smoothing_Axis1);
        // The flag is set before the thread starts so the loop condition is true on its first
        // check; otherwise the new thread would exit at once.
        Output_Calulations_Running = true;
        // IsBackground lets the process exit without waiting for this loop. The thread reference
        // is not stored, so the loop ends only when Output_Calulations_Running is cleared.
        var thread = new Thread(OutputHeave_Axis1) { IsBackground = true };
        thread.Start();
    }

    /// <summary>
    /// Worker loop for axis 1. Each pass takes the current _Heave_Input and applies dead zone,
    /// washout, traction loss washout and smoothing in that order, with each step's result feeding
    /// the next. Both SetGet calls run on every pass whether or not their Start method was called,
    /// so what they return then is up to Cls_Filters.
    /// </summary>
    private void OutputHeave_Axis1()
    {
        // The flag is checked once per pass, so clearing it stops the loop only after the current
        // pass completes.
        while (Output_Calulations_Running)
        {
            // Heave_Output_Axis1 is the working value and holds partial results between steps.
            // Only _OutputHeave_Axis1 receives the finished value.
            Heave_Output_Axis1 = _Heave_Input;
            // The dead zone threshold is passed on each call rather than primed at start, so it is
            // read from its field again on every pass.
            Heave_Output_Axis1 = Heave_Filters_Axis1.DeadZone(Heave_Output_Axis1, Heave_Filter_DeadZone_Axis1);
            Heave_Output_Axis1 = Heave_Filters_Axis1.Washout_SetGet(Heave_Output_Axis1);
            Heave_Output_Axis1 = Heave_Filters_Axis1.WashoutTractionLoss_SetGet(Heave_Output_Axis1);
            Heave_Output_Axis1 = Heave_Filters_Axis1.Smoothing(Heave_Output_Axis1);
            // Publishing once, at the end of the pass, means _OutputHeave_Axis1 only ever receives
            // a value that has gone through all four steps.
            _OutputHeave_Axis1 = Heave_Output_Axis1;
            // A pause of about 1 ms between passes sets the update rate and keeps the loop from
            // spinning a core; the real pause depends on the system timer resolution.
            Thread.Sleep(1);
        }
    }

    /// <summary>
    /// Same setup as axis 1, but it reads the _Axis2DOF1 to _Axis2DOF6 slot names and their
    /// _Axis2_DOFn settings into the _Axis2 fields.
    /// </summary>
    private void Start_OutputHeave_Axis2()
    {
        // Axis 2 has its own filter object, so its washout and smoothing state stays separate from
        // the other axes even though they share one input.
        Heave_Filters_Axis2 = new Cls_Filters();
        // A null slot name, or one cased differently from "Heave", fails this test, and the chain
        // moves on to the next slot.
        if (MyForm._AxisAssignments._Axis2DOF1 == "Heave")
        {
            Heave_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis2DOF2 == "Heave")
        {
            Heave_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis2DOF3 == "Heave")
        {
            Heave_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis2DOF4 == "Heave")
        {
            Heave_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis2DOF5 == "Heave")
        {
            Heave_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis2DOF6 == "Heave")
        {
            Heave_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
        }

        // With a washout gain of 0.5, the washout path is taken whatever the traction loss value
        // is; only a gain of 0 lets a nonzero traction loss start its mode.
        if (Heave_Filter_WashoutGain_Axis2 != 0d)
            Heave_Filters_Axis2.StartWashout(Heave_Filter_WashoutGain_Axis2, Heave_Filter_WashoutReturn_Axis2);
        else if (Heave_Filter_TractionLoss_Axis2 != 0)
            Heave_Filters_Axis2.StartWashout_TractionLoss(Heave_Filter_TractionLoss_Axis2);
        if (Heave_Filter_Smoothing_Axis2 != 0)
            Heave_Filters_Axis2.Smoothing_Start(Heave_Filter_Smoothing_Axis2);
        // The flag is shared by every loop in this file. This assignment keeps any loop that is
        // already running alive, and a single false stops them all together.
        Output_Calulations_Running = true;
        var thread = new Thread(OutputHeave_Axis2) { IsBackground = true };
        thread.Start();
    }

    /// <summary>
    /// Mirrors the axis 1 loop and reads the same _Heave_Input, so every heave axis filters one
    /// common signal with its own settings and state.
    /// </summary>
    private void OutputHeave_Axis2()
    {
        while (Output_Calulations_Running)
        {
            Heave_Output_Axis2 = _Heave_Input;
            Heave_Output_Axis2 = Heave_Filters_Axis2.DeadZone(Heave_Output_Axis2, Heave_Filter_DeadZone_Axis2);
            Heave_Output_Axis2 = Heave_Filters_Axis2.Washout_SetGet(Heave_Output_Axis2);
            Heave_Output_Axis2 = Heave_Filters_Axis2.WashoutTractionLoss_SetGet(Heave_Output_Axis2);
            Heave_Output_Axis2 = Heave_Filters_Axis2.Smoothing(Heave_Output_Axis2);
            // Only this field carries the axis 2 result; Heave_Output_Axis2 may hold a
            // half-filtered value at any moment during a pass.
            _OutputHeave_Axis2 = Heave_Output_Axis2;
            // Each axis sleeps on its own thread, so the four loops run at similar rates but are
            // not in step with one another.
            Thread.Sleep(1);
        }
    }

    /// <summary>
    /// Setup for axis 3, following the same slot search, washout choice and thread start as the
    /// other axes.
    /// </summary>
    private void Start_OutputHeave_Axis3()
    {
        // The new object replaces Heave_Filters_Axis3, and the loop reads this field on every
        // pass.
        Heave_Filters_Axis3 = new Cls_Filters();
        // The slot search runs once, at start, so a later change to a slot name takes effect only
        // when this method is called again.
        if (MyForm._AxisAssignments._Axis3DOF1 == "Heave")
        {
            Heave_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF2 == "Heave")
        {
            Heave_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF3 == "Heave")
        {
            Heave_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF4 == "Heave")
        {
            Heave_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF5 == "Heave")
        {
            Heave_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis3DOF6 == "Heave")
        {
            Heave_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
        }

        // The washout gain is tested against 0d, so only an exact zero selects the traction loss
        // branch; a small nonzero gain such as 0.001 still starts washout.
        if (Heave_Filter_WashoutGain_Axis3 != 0d)
            Heave_Filters_Axis3.StartWashout(Heave_Filter_WashoutGain_Axis3, Heave_Filter_WashoutReturn_Axis3);
        else if (Heave_Filter_TractionLoss_Axis3 != 0)
            Heave_Filters_Axis3.StartWashout_TractionLoss(Heave_Filter_TractionLoss_Axis3);
        // A smoothing value of 0 skips priming, but the loop still calls Smoothing on every pass.
        if (Heave_Filter_Smoothing_Axis3 != 0)
            Heave_Filters_Axis3.Smoothing_Start(Heave_Filter_Smoothing_Axis3);
        // The flag is set before this thread starts, for the same reason as in the other Start
        // methods.
        Output_Calulations_Running = true;
        var thread = new Thread(OutputHeave_Axis3) { IsBackground = true };
        thread.Start();
    }

    /// <summary>
    /// Axis 3 worker loop, with the same step order as the others. Reordering the steps would
    /// change the output, since each step filters the previous step's result.
    /// </summary>
    private void OutputHeave_Axis3()
    {
        while (Output_Calulations_Running)
        {
            Heave_Output_Axis3 = _Heave_Input;
            Heave_Output_Axis3 = Heave_Filters_Axis3.DeadZone(Heave_Output_Axis3, Heave_Filter_DeadZone_Axis3);
            Heave_Output_Axis3 = Heave_Filters_Axis3.Washout_SetGet(Heave_Output_Axis3);
            Heave_Output_Axis3 = Heave_Filters_Axis3.WashoutTractionLoss_SetGet(Heave_Output_Axis3);
            Heave_Output_Axis3 = Heave_Filters_Axis3.Smoothing(Heave_Output_Axis3);
            // The finished axis 3 value, written once per pass.
            _OutputHeave_Axis3 = Heave_Output_Axis3;
            // The same pause of about 1 ms as in the other loops.
            Thread.Sleep(1);
        }
    }

    /// <summary>
    /// Setup for axis 4, using the _Axis4DOFn slot names and _Axis4_DOFn settings.
    /// </summary>
    private void Start_OutputHeave_Axis4()
    {
        // A fresh filter object for axis 4, primed below before the thread starts.
        Heave_Filters_Axis4 = new Cls_Filters();
        // DOF1 is checked first, so if DOF1 and DOF6 are both named "Heave", only DOF1's settings
        // reach the axis 4 fields.
        if (MyForm._AxisAssignments._Axis4DOF1 == "Heave")
        {
            Heave_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF2 == "Heave")
        {
            Heave_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF3 == "Heave")
        {
            Heave_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF4 == "Heave")
        {
            Heave_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF5 == "Heave")
        {
            Heave_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
        }
        else if (MyForm._AxisAssignments._Axis4DOF6 == "Heave")
        {
            Heave_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
            Heave_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
            Heave_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
            Heave_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
            Heave_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
        }

        // Either StartWashout or StartWashout_TractionLoss runs, never both; if both values are 0,
        // neither runs.
        if (Heave_Filter_WashoutGain_Axis4 != 0d)
            Heave_Filters_Axis4.StartWashout(Heave_Filter_WashoutGain_Axis4, Heave_Filter_WashoutReturn_Axis4);
        else if (Heave_Filter_TractionLoss_Axis4 != 0)
            Heave_Filters_Axis4.StartWashout_TractionLoss(Heave_Filter_TractionLoss_Axis4);
        if (Heave_Filter_Smoothing_Axis4 != 0)
            Heave_Filters_Axis4.Smoothing_Start(Heave_Filter_Smoothing_Axis4);
        // Setting the flag here leaves any loop started earlier still running, along with the new
        // axis 4 loop.
        Output_Calulations_Running = true;
        // The thread runs in the background, so an open loop does not keep the application alive
        // at shutdown.
        var thread = new Thread(OutputHeave_Axis4) { IsBackground = true };
        thread.Start();
    }

    /// <summary>
    /// Axis 4 worker loop. It reads the settings fields filled by Start_OutputHeave_Axis4 and the
    /// shared _Heave_Input on every pass.
    /// </summary>
    private void OutputHeave_Axis4()
    {
        while (Output_Calulations_Running)
        {
            Heave_Output_Axis4 = _Heave_Input;
            Heave_Output_Axis4 = Heave_Filters_Axis4.DeadZone(Heave_Output_Axis4, Heave_Filter_DeadZone_Axis4);
            Heave_Output_Axis4 = Heave_Filters_Axis4.Washout_SetGet(Heave_Output_Axis4);
            Heave_Output_Axis4 = Heave_Filters_Axis4.WashoutTractionLoss_SetGet(Heave_Output_Axis4);
            Heave_Output_Axis4 = Heave_Filters_Axis4.Smoothing(Heave_Output_Axis4);
            // The finished axis 4 value, written only after all four filter steps.
            _OutputHeave_Axis4 = Heave_Output_Axis4;
            // The same pause of about 1 ms, which also limits how often _OutputHeave_Axis4
            // changes.
            Thread.Sleep(1);
        }
    }
}
