/*
 * Reads the six degree-of-freedom slots of each of six axes from MyForm._AxisAssignments and, for
 * each slot holding one of nine recognised names, calls the matching Start_Output method for that
 * axis. After all 36 slots are checked, it starts one background thread per axis that matched at
 * least once, running that axis's Calulations method. The Output_Calulations_Running flag guards
 * the whole sequence: it is checked first, set before any dispatch, and never cleared here. So
 * every Start_Output call finishes on the calling thread before any calculation thread begins.
 */
using System.Windows.Forms;
using AxisAssignments_PluginAPI;
using System.Threading;


namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
    {
        /// <summary>
        /// Works in two stages. First, 36 string switches dispatch to Start_Output methods and
        /// record in six local flags which axes got work. Second, those flags decide which axis
        /// threads to start. The method returns nothing and doesn't wait for the threads, so
        /// callers get control back as soon as the last selected thread has been started.
        /// </summary>
        private void StartupSelected()
        {
            // Re-entry guard. While the flag is true, the whole method does nothing, so a second
            // call can't dispatch the Start methods or spawn duplicate axis threads. This method
            // never sets it back to false, so a second startup is only possible once something
            // else resets it.
            if (!this.Output_Calulations_Running)
            {
                // One flag per axis, all starting false. A flag becomes true only when at least
                // one of that axis's six slots matches a case label. For example, if every slot of
                // axis 4 holds an unlisted value, axis4 stays false and Axis4_Calulations is never
                // started.
                bool axis1 = false;
                bool axis2 = false;
                bool axis3 = false;
                bool axis4 = false;
                bool axis5 = false;
                bool axis6 = false;
                // Set before any dispatch, not after. If a Start method throws partway through,
                // the flag is already true, so later calls still return at once instead of
                // dispatching again. This also holds when all 36 slots match nothing: no thread
                // starts, yet the flag stays set.
                this.Output_Calulations_Running = true;

                // First slot of axis 1. A C# switch on a string compares ordinally and is
                // case-sensitive. With no default branch, a null or unlisted value falls through,
                // calling nothing and leaving axis1 untouched.
                switch (MyForm._AxisAssignments._Axis1DOF1)
                {
                    // The nine labels here (six motion names plus Extra1 to Extra3) are the
                    // complete set this method recognises. The same nine appear in every one of
                    // the 36 switches.
                    case "Roll":
                        // The flag is raised before the Start call. If Start_OutputRoll_Axis1
                        // throws, the exception leaves the method before the thread stage, so the
                        // raised flag has no effect.
                        axis1 = true;
                        this.Start_OutputRoll_Axis1();
                        break;
                    case "Pitch":
                        axis1 = true;
                        this.Start_OutputPitch_Axis1();
                        break;
                    case "Heave":
                        axis1 = true;
                        this.Start_OutputHeave_Axis1();
                        break;
                    case "Yaw":
                        axis1 = true;
                        this.Start_OutputYaw_Axis1();
                        break;
                    case "Sway":
                        axis1 = true;
                        this.Start_OutputSway_Axis1();
                        break;
                    case "Surge":
                        axis1 = true;
                        this.Start_OutputSurge_Axis1();
                        break;
                    // The three Extra labels follow the same pattern as the motion names, each
                    // with its own Start method per axis.
                    case "Extra1":
                        axis1 = true;
                        this.Start_OutputExtra1_Axis1();
                        break;
                    case "Extra2":
                        axis1 = true;
                        this.Start_OutputExtra2_Axis1();
                        break;
                    case "Extra3":
                        axis1 = true;
                        this.Start_OutputExtra3_Axis1();
                        break;
                }

                // Second slot of axis 1. A match here sets axis1 on its own. For example, if
                // _Axis1DOF1 matches no label but _Axis1DOF2 is "Pitch", Start_OutputPitch_Axis1
                // runs and the axis 1 thread still starts.
                switch (MyForm._AxisAssignments._Axis1DOF2)
                {
                    case "Roll":
                        axis1 = true;
                        this.Start_OutputRoll_Axis1();
                        break;
                    case "Pitch":
                        axis1 = true;
                        this.Start_OutputPitch_Axis1();
                        break;
                    case "Heave":
                        axis1 = true;
                        this.Start_OutputHeave_Axis1();
                        break;
                    case "Yaw":
                        axis1 = true;
                        this.Start_OutputYaw_Axis1();
                        break;
                    case "Sway":
                        axis1 = true;
                        this.Start_OutputSway_Axis1();
                        break;
                    case "Surge":
                        axis1 = true;
                        this.Start_OutputSurge_Axis1();
                        break;
                    case "Extra1":
                        axis1 = true;
                        this.Start_OutputExtra1_Axis1();
                        break;
                    case "Extra2":
                        axis1 = true;
                        this.Start_OutputExtra2_Axis1();
                        break;
                    case "Extra3":
                        axis1 = true;
                        this.Start_OutputExtra3_Axis1();
                        break;
                }

                // Third slot of axis 1. Nothing checks for repeats across slots. If _Axis1DOF1 and
                // _Axis1DOF3 are both "Heave", Start_OutputHeave_Axis1 is called twice, once from
                // each switch.
                switch (MyForm._AxisAssignments._Axis1DOF3)
                {
                    case "Roll":
                        axis1 = true;
                        this.Start_OutputRoll_Axis1();
                        break;
                    case "Pitch":
                        axis1 = true;
                        this.Start_OutputPitch_Axis1();
                        break;
                    case "Heave":
                        axis1 = true;
                        this.Start_OutputHeave_Axis1();
                        break;
                    case "Yaw":
                        axis1 = true;
                        this.Start_OutputYaw_Axis1();
                        break;
                    case "Sway":
                        axis1 = true;
                        this.Start_OutputSway_Axis1();
                        break;
                    case "Surge":
                        axis1 = true;
                        this.Start_OutputSurge_Axis1();
                        break;
                    case "Extra1":
                        axis1 = true;
                        this.Start_OutputExtra1_Axis1();
                        break;
                    case "Extra2":
                        axis1 = true;
                        this.Start_OutputExtra2_Axis1();
                        break;
                    case "Extra3":
                        axis1 = true;
                        this.Start_OutputExtra3_Axis1();
                        break;
                }

                // Fourth slot of axis 1. Because matching is exact, "yaw" or "Yaw " (with a
                // trailing space) matches no label and is ignored silently, with no error and no
                // change to axis1.
                switch (MyForm._AxisAssignments._Axis1DOF4)
                {
                    case "Roll":
                        axis1 = true;
                        this.Start_OutputRoll_Axis1();
                        break;
                    case "Pitch":
                        axis1 = true;
                        this.Start_OutputPitch_Axis1();
                        break;
                    case "Heave":
                        axis1 = true;
                        this.Start_OutputHeave_Axis1();
                        break;
                    case "Yaw":
                        axis1 = true;
                        this.Start_OutputYaw_Axis1();
                        break;
                    case "Sway":
                        axis1 = true;
                        this.Start_OutputSway_Axis1();
                        break;
                    case "Surge":
                        axis1 = true;
                        this.Start_OutputSurge_Axis1();
                        break;
                    case "Extra1":
                        axis1 = true;
                        this.Start_OutputExtra1_Axis1();
                        break;
                    case "Extra2":
                        axis1 = true;
                        this.Start_OutputExtra2_Axis1();
                        break;
                    case "Extra3":
                        axis1 = true;
                        this.Start_OutputExtra3_Axis1();
                        break;
                }

                // Fifth slot of axis 1. Different names combine on one axis. With "Roll" in slot 1
                // and "Sway" here, Start_OutputRoll_Axis1 and then Start_OutputSway_Axis1 both
                // run, in slot order.
                switch (MyForm._AxisAssignments._Axis1DOF5)
                {
                    case "Roll":
                        axis1 = true;
                        this.Start_OutputRoll_Axis1();
                        break;
                    case "Pitch":
                        axis1 = true;
                        this.Start_OutputPitch_Axis1();
                        break;
                    case "Heave":
                        axis1 = true;
                        this.Start_OutputHeave_Axis1();
                        break;
                    case "Yaw":
                        axis1 = true;
                        this.Start_OutputYaw_Axis1();
                        break;
                    case "Sway":
                        axis1 = true;
                        this.Start_OutputSway_Axis1();
                        break;
                    case "Surge":
                        axis1 = true;
                        this.Start_OutputSurge_Axis1();
                        break;
                    case "Extra1":
                        axis1 = true;
                        this.Start_OutputExtra1_Axis1();
                        break;
                    case "Extra2":
                        axis1 = true;
                        this.Start_OutputExtra2_Axis1();
                        break;
                    case "Extra3":
                        axis1 = true;
                        this.Start_OutputExtra3_Axis1();
                        break;
                }

                // Last slot of axis 1. After this switch, axis1 is true if any of the six slots
                // matched. It isn't read until the thread stage, so axis 1's thread isn't started
                // yet.
                switch (MyForm._AxisAssignments._Axis1DOF6)
                {
                    case "Roll":
                        axis1 = true;
                        this.Start_OutputRoll_Axis1();
                        break;
                    case "Pitch":
                        axis1 = true;
                        this.Start_OutputPitch_Axis1();
                        break;
                    case "Heave":
                        axis1 = true;
                        this.Start_OutputHeave_Axis1();
                        break;
                    case "Yaw":
                        axis1 = true;
                        this.Start_OutputYaw_Axis1();
                        break;
                    case "Sway":
                        axis1 = true;
                        this.Start_OutputSway_Axis1();
                        break;
                    case "Surge":
                        axis1 = true;
                        this.Start_OutputSurge_Axis1();
                        break;
                    case "Extra1":
                        axis1 = true;
                        this.Start_OutputExtra1_Axis1();
                        break;
                    case "Extra2":
                        axis1 = true;
                        this.Start_OutputExtra2_Axis1();
                        break;
                    case "Extra3":
                        axis1 = true;
                        this.Start_OutputExtra3_Axis1();
                        break;
                }

                // Axis 2 starts here. The slots use the same nine labels, but every call and the
                // flag carry the Axis2 suffix. When editing a block, the member read, the flag and
                // all nine method suffixes must change together, or a slot will drive the wrong
                // axis.
                switch (MyForm._AxisAssignments._Axis2DOF1)
                {
                    case "Roll":
                        axis2 = true;
                        this.Start_OutputRoll_Axis2();
                        break;
                    case "Pitch":
                        axis2 = true;
                        this.Start_OutputPitch_Axis2();
                        break;
                    case "Heave":
                        axis2 = true;
                        this.Start_OutputHeave_Axis2();
                        break;
                    case "Yaw":
                        axis2 = true;
                        this.Start_OutputYaw_Axis2();
                        break;
                    case "Sway":
                        axis2 = true;
                        this.Start_OutputSway_Axis2();
                        break;
                    case "Surge":
                        axis2 = true;
                        this.Start_OutputSurge_Axis2();
                        break;
                    case "Extra1":
                        axis2 = true;
                        this.Start_OutputExtra1_Axis2();
                        break;
                    case "Extra2":
                        axis2 = true;
                        this.Start_OutputExtra2_Axis2();
                        break;
                    case "Extra3":
                        axis2 = true;
                        this.Start_OutputExtra3_Axis2();
                        break;
                }

                // Second slot of axis 2. For example, "Surge" here calls Start_OutputSurge_Axis2
                // and sets axis2, whatever slot 1 held.
                switch (MyForm._AxisAssignments._Axis2DOF2)
                {
                    case "Roll":
                        axis2 = true;
                        this.Start_OutputRoll_Axis2();
                        break;
                    case "Pitch":
                        axis2 = true;
                        this.Start_OutputPitch_Axis2();
                        break;
                    case "Heave":
                        axis2 = true;
                        this.Start_OutputHeave_Axis2();
                        break;
                    case "Yaw":
                        axis2 = true;
                        this.Start_OutputYaw_Axis2();
                        break;
                    case "Sway":
                        axis2 = true;
                        this.Start_OutputSway_Axis2();
                        break;
                    case "Surge":
                        axis2 = true;
                        this.Start_OutputSurge_Axis2();
                        break;
                    case "Extra1":
                        axis2 = true;
                        this.Start_OutputExtra1_Axis2();
                        break;
                    case "Extra2":
                        axis2 = true;
                        this.Start_OutputExtra2_Axis2();
                        break;
                    case "Extra3":
                        axis2 = true;
                        this.Start_OutputExtra3_Axis2();
                        break;
                }

                // Third slot of axis 2. Axes are independent. "Roll" in _Axis1DOF1 and "Roll" here
                // call two separate methods, Start_OutputRoll_Axis1 and Start_OutputRoll_Axis2,
                // and set two separate flags.
                switch (MyForm._AxisAssignments._Axis2DOF3)
                {
                    case "Roll":
                        axis2 = true;
                        this.Start_OutputRoll_Axis2();
                        break;
                    case "Pitch":
                        axis2 = true;
                        this.Start_OutputPitch_Axis2();
                        break;
                    case "Heave":
                        axis2 = true;
                        this.Start_OutputHeave_Axis2();
                        break;
                    case "Yaw":
                        axis2 = true;
                        this.Start_OutputYaw_Axis2();
                        break;
                    case "Sway":
                        axis2 = true;
                        this.Start_OutputSway_Axis2();
                        break;
                    case "Surge":
                        axis2 = true;
                        this.Start_OutputSurge_Axis2();
                        break;
                    case "Extra1":
                        axis2 = true;
                        this.Start_OutputExtra1_Axis2();
                        break;
                    case "Extra2":
                        axis2 = true;
                        this.Start_OutputExtra2_Axis2();
                        break;
                    case "Extra3":
                        axis2 = true;
                        this.Start_OutputExtra3_Axis2();
                        break;
                }

                // Fourth slot of axis 2. A null value matches no case label here, and with no
                // default branch, the slot is skipped without an exception.
                switch (MyForm._AxisAssignments._Axis2DOF4)
                {
                    case "Roll":
                        axis2 = true;
                        this.Start_OutputRoll_Axis2();
                        break;
                    case "Pitch":
                        axis2 = true;
                        this.Start_OutputPitch_Axis2();
                        break;
                    case "Heave":
                        axis2 = true;
                        this.Start_OutputHeave_Axis2();
                        break;
                    case "Yaw":
                        axis2 = true;
                        this.Start_OutputYaw_Axis2();
                        break;
                    case "Sway":
                        axis2 = true;
                        this.Start_OutputSway_Axis2();
                        break;
                    case "Surge":
                        axis2 = true;
                        this.Start_OutputSurge_Axis2();
                        break;
                    case "Extra1":
                        axis2 = true;
                        this.Start_OutputExtra1_Axis2();
                        break;
                    case "Extra2":
                        axis2 = true;
                        this.Start_OutputExtra2_Axis2();
                        break;
                    case "Extra3":
                        axis2 = true;
                        this.Start_OutputExtra3_Axis2();
                        break;
                }

                // Fifth slot of axis 2. Dispatch order is fixed by the order of the switches in
                // the source: all of axis 1's slots, then axis 2's, each in order DOF1 to DOF6.
                // Any Start method that depends on another having run relies on that order.
                switch (MyForm._AxisAssignments._Axis2DOF5)
                {
                    case "Roll":
                        axis2 = true;
                        this.Start_OutputRoll_Axis2();
                        break;
                    case "Pitch":
                        axis2 = true;
                        this.Start_OutputPitch_Axis2();
                        break;
                    case "Heave":
                        axis2 = true;
                        this.Start_OutputHeave_Axis2();
                        break;
                    case "Yaw":
                        axis2 = true;
                        this.Start_OutputYaw_Axis2();
                        break;
                    case "Sway":
                        axis2 = true;
                        this.Start_OutputSway_Axis2();
                        break;
                    case "Surge":
                        axis2 = true;
                        this.Start_OutputSurge_Axis2();
                        break;
                    case "Extra1":
                        axis2 = true;
                        this.Start_OutputExtra1_Axis2();
                        break;
                    case "Extra2":
                        axis2 = true;
                        this.Start_OutputExtra2_Axis2();
                        break;
                    case "Extra3":
                        axis2 = true;
                        this.Start_OutputExtra3_Axis2();
                        break;
                }

                // Last slot of axis 2. If all six slots of axis 2 matched nothing,
                // Axis2_Calulations isn't started, while other axes with matches still get their
                // threads.
                switch (MyForm._AxisAssignments._Axis2DOF6)
                {
                    case "Roll":
                        axis2 = true;
                        this.Start_OutputRoll_Axis2();
                        break;
                    case "Pitch":
                        axis2 = true;
                        this.Start_OutputPitch_Axis2();
                        break;
                    case "Heave":
                        axis2 = true;
                        this.Start_OutputHeave_Axis2();
                        break;
                    case "Yaw":
                        axis2 = true;
                        this.Start_OutputYaw_Axis2();
                        break;
                    case "Sway":
                        axis2 = true;
                        this.Start_OutputSway_Axis2();
                        break;
                    case "Surge":
                        axis2 = true;
                        this.Start_OutputSurge_Axis2();
                        break;
                    case "Extra1":
                        axis2 = true;
                        this.Start_OutputExtra1_Axis2();
                        break;
                    case "Extra2":
                        axis2 = true;
                        this.Start_OutputExtra2_Axis2();
                        break;
                    case "Extra3":
                        axis2 = true;
                        this.Start_OutputExtra3_Axis2();
                        break;
                }

                // Axis 3 starts here. For example, "Extra1" in this slot calls
                // Start_OutputExtra1_Axis3 and sets axis3.
                switch (MyForm._AxisAssignments._Axis3DOF1)
                {
                    case "Roll":
                        axis3 = true;
                        this.Start_OutputRoll_Axis3();
                        break;
                    case "Pitch":
                        axis3 = true;
                        this.Start_OutputPitch_Axis3();
                        break;
                    case "Heave":
                        axis3 = true;
                        this.Start_OutputHeave_Axis3();
                        break;
                    case "Yaw":
                        axis3 = true;
                        this.Start_OutputYaw_Axis3();
                        break;
                    case "Sway":
                        axis3 = true;
                        this.Start_OutputSway_Axis3();
                        break;
                    case "Surge":
                        axis3 = true;
                        this.Start_OutputSurge_Axis3();
                        break;
                    case "Extra1":
                        axis3 = true;
                        this.Start_OutputExtra1_Axis3();
                        break;
                    case "Extra2":
                        axis3 = true;
                        this.Start_OutputExtra2_Axis3();
                        break;
                    case "Extra3":
                        axis3 = true;
                        this.Start_OutputExtra3_Axis3();
                        break;
                }

                // Second slot of axis 3. If any Start method called from here on throws, the
                // remaining switches and the whole thread stage are skipped. Axes dispatched
                // earlier have had their Start methods run, but none of their threads has been
                // started.
                switch (MyForm._AxisAssignments._Axis3DOF2)
                {
                    case "Roll":
                        axis3 = true;
                        this.Start_OutputRoll_Axis3();
                        break;
                    case "Pitch":
                        axis3 = true;
                        this.Start_OutputPitch_Axis3();
                        break;
                    case "Heave":
                        axis3 = true;
                        this.Start_OutputHeave_Axis3();
                        break;
                    case "Yaw":
                        axis3 = true;
                        this.Start_OutputYaw_Axis3();
                        break;
                    case "Sway":
                        axis3 = true;
                        this.Start_OutputSway_Axis3();
                        break;
                    case "Surge":
                        axis3 = true;
                        this.Start_OutputSurge_Axis3();
                        break;
                    case "Extra1":
                        axis3 = true;
                        this.Start_OutputExtra1_Axis3();
                        break;
                    case "Extra2":
                        axis3 = true;
                        this.Start_OutputExtra2_Axis3();
                        break;
                    case "Extra3":
                        axis3 = true;
                        this.Start_OutputExtra3_Axis3();
                        break;
                }

                // Third slot of axis 3. For example, "Yaw" calls Start_OutputYaw_Axis3. A second
                // "Yaw" in another axis 3 slot would call it again.
                switch (MyForm._AxisAssignments._Axis3DOF3)
                {
                    case "Roll":
                        axis3 = true;
                        this.Start_OutputRoll_Axis3();
                        break;
                    case "Pitch":
                        axis3 = true;
                        this.Start_OutputPitch_Axis3();
                        break;
                    case "Heave":
                        axis3 = true;
                        this.Start_OutputHeave_Axis3();
                        break;
                    case "Yaw":
                        axis3 = true;
                        this.Start_OutputYaw_Axis3();
                        break;
                    case "Sway":
                        axis3 = true;
                        this.Start_OutputSway_Axis3();
                        break;
                    case "Surge":
                        axis3 = true;
                        this.Start_OutputSurge_Axis3();
                        break;
                    case "Extra1":
                        axis3 = true;
                        this.Start_OutputExtra1_Axis3();
                        break;
                    case "Extra2":
                        axis3 = true;
                        this.Start_OutputExtra2_Axis3();
                        break;
                    case "Extra3":
                        axis3 = true;
                        this.Start_OutputExtra3_Axis3();
                        break;
                }

                // Fourth slot of axis 3. Each slot member is read once, at its switch. If the form
                // changes a slot while this method runs, slots read later see the new value and
                // slots already read keep the old one.
                switch (MyForm._AxisAssignments._Axis3DOF4)
                {
                    case "Roll":
                        axis3 = true;
                        this.Start_OutputRoll_Axis3();
                        break;
                    case "Pitch":
                        axis3 = true;
                        this.Start_OutputPitch_Axis3();
                        break;
                    case "Heave":
                        axis3 = true;
                        this.Start_OutputHeave_Axis3();
                        break;
                    case "Yaw":
                        axis3 = true;
                        this.Start_OutputYaw_Axis3();
                        break;
                    case "Sway":
                        axis3 = true;
                        this.Start_OutputSway_Axis3();
                        break;
                    case "Surge":
                        axis3 = true;
                        this.Start_OutputSurge_Axis3();
                        break;
                    case "Extra1":
                        axis3 = true;
                        this.Start_OutputExtra1_Axis3();
                        break;
                    case "Extra2":
                        axis3 = true;
                        this.Start_OutputExtra2_Axis3();
                        break;
                    case "Extra3":
                        axis3 = true;
                        this.Start_OutputExtra3_Axis3();
                        break;
                }

                // Fifth slot of axis 3. For example, "Extra3" calls Start_OutputExtra3_Axis3. Any
                // of the nine labels may sit in any slot; no label is tied to a slot number.
                switch (MyForm._AxisAssignments._Axis3DOF5)
                {
                    case "Roll":
                        axis3 = true;
                        this.Start_OutputRoll_Axis3();
                        break;
                    case "Pitch":
                        axis3 = true;
                        this.Start_OutputPitch_Axis3();
                        break;
                    case "Heave":
                        axis3 = true;
                        this.Start_OutputHeave_Axis3();
                        break;
                    case "Yaw":
                        axis3 = true;
                        this.Start_OutputYaw_Axis3();
                        break;
                    case "Sway":
                        axis3 = true;
                        this.Start_OutputSway_Axis3();
                        break;
                    case "Surge":
                        axis3 = true;
                        this.Start_OutputSurge_Axis3();
                        break;
                    case "Extra1":
                        axis3 = true;
                        this.Start_OutputExtra1_Axis3();
                        break;
                    case "Extra2":
                        axis3 = true;
                        this.Start_OutputExtra2_Axis3();
                        break;
                    case "Extra3":
                        axis3 = true;
                        this.Start_OutputExtra3_Axis3();
                        break;
                }

                // Last slot of axis 3. axis3 now holds the result for all six axis 3 slots, and no
                // later switch touches it.
                switch (MyForm._AxisAssignments._Axis3DOF6)
                {
                    case "Roll":
                        axis3 = true;
                        this.Start_OutputRoll_Axis3();
                        break;
                    case "Pitch":
                        axis3 = true;
                        this.Start_OutputPitch_Axis3();
                        break;
                    case "Heave":
                        axis3 = true;
                        this.Start_OutputHeave_Axis3();
                        break;
                    case "Yaw":
                        axis3 = true;
                        this.Start_OutputYaw_Axis3();
                        break;
                    case "Sway":
                        axis3 = true;
                        this.Start_OutputSway_Axis3();
                        break;
                    case "Surge":
                        axis3 = true;
                        this.Start_OutputSurge_Axis3();
                        break;
                    case "Extra1":
                        axis3 = true;
                        this.Start_OutputExtra1_Axis3();
                        break;
                    case "Extra2":
                        axis3 = true;
                        this.Start_OutputExtra2_Axis3();
                        break;
                    case "Extra3":
                        axis3 = true;
                        this.Start_OutputExtra3_Axis3();
                        break;
                }

                // Axis 4 starts here. Each axis has six slots, so there are at most six Start
                // calls per axis and 36 across the whole method.
                switch (MyForm._AxisAssignments._Axis4DOF1)
                {
                    case "Roll":
                        axis4 = true;
                        this.Start_OutputRoll_Axis4();
                        break;
                    case "Pitch":
                        axis4 = true;
                        this.Start_OutputPitch_Axis4();
                        break;
                    case "Heave":
                        axis4 = true;
                        this.Start_OutputHeave_Axis4();
                        break;
                    case "Yaw":
                        axis4 = true;
                        this.Start_OutputYaw_Axis4();
                        break;
                    case "Sway":
                        axis4 = true;
                        this.Start_OutputSway_Axis4();
                        break;
                    case "Surge":
                        axis4 = true;
                        this.Start_OutputSurge_Axis4();
                        break;
                    case "Extra1":
                        axis4 = true;
                        this.Start_OutputExtra1_Axis4();
                        break;
                    case "Extra2":
                        axis4 = true;
                        this.Start_OutputExtra2_Axis4();
                        break;
                    case "Extra3":
                        axis4 = true;
                        this.Start_OutputExtra3_Axis4();
                        break;
                }

                // Second slot of axis 4. For example, "Pitch" calls Start_OutputPitch_Axis4 and
                // sets axis4.
                switch (MyForm._AxisAssignments._Axis4DOF2)
                {
                    case "Roll":
                        axis4 = true;
                        this.Start_OutputRoll_Axis4();
                        break;
                    case "Pitch":
                        axis4 = true;
                        this.Start_OutputPitch_Axis4();
                        break;
                    case "Heave":
                        axis4 = true;
                        this.Start_OutputHeave_Axis4();
                        break;
                    case "Yaw":
                        axis4 = true;
                        this.Start_OutputYaw_Axis4();
                        break;
                    case "Sway":
                        axis4 = true;
                        this.Start_OutputSway_Axis4();
                        break;
                    case "Surge":
                        axis4 = true;
                        this.Start_OutputSurge_Axis4();
                        break;
                    case "Extra1":
                        axis4 = true;
                        this.Start_OutputExtra1_Axis4();
                        break;
                    case "Extra2":
                        axis4 = true;
                        this.Start_OutputExtra2_Axis4();
                        break;
                    case "Extra3":
                        axis4 = true;
                        this.Start_OutputExtra3_Axis4();
                        break;
                }

                // Third slot of axis 4. To recognise a tenth name, every one of the 36 switches
                // needs a new case. A slot whose switch lacks the case would ignore that name.
                switch (MyForm._AxisAssignments._Axis4DOF3)
                {
                    case "Roll":
                        axis4 = true;
                        this.Start_OutputRoll_Axis4();
                        break;
                    case "Pitch":
                        axis4 = true;
                        this.Start_OutputPitch_Axis4();
                        break;
                    case "Heave":
                        axis4 = true;
                        this.Start_OutputHeave_Axis4();
                        break;
                    case "Yaw":
                        axis4 = true;
                        this.Start_OutputYaw_Axis4();
                        break;
                    case "Sway":
                        axis4 = true;
                        this.Start_OutputSway_Axis4();
                        break;
                    case "Surge":
                        axis4 = true;
                        this.Start_OutputSurge_Axis4();
                        break;
                    case "Extra1":
                        axis4 = true;
                        this.Start_OutputExtra1_Axis4();
                        break;
                    case "Extra2":
                        axis4 = true;
                        this.Start_OutputExtra2_Axis4();
                        break;
                    case "Extra3":
                        axis4 = true;
                        this.Start_OutputExtra3_Axis4();
                        break;
                }

                // Fourth slot of axis 4. For example, "Heave" calls Start_OutputHeave_Axis4. Once
                // any match has set axis4 to true, a later non-matching slot leaves it true.
                switch (MyForm._AxisAssignments._Axis4DOF4)
                {
                    case "Roll":
                        axis4 = true;
                        this.Start_OutputRoll_Axis4();
                        break;
                    case "Pitch":
                        axis4 = true;
                        this.Start_OutputPitch_Axis4();
                        break;
                    case "Heave":
                        axis4 = true;
                        this.Start_OutputHeave_Axis4();
                        break;
                    case "Yaw":
                        axis4 = true;
                        this.Start_OutputYaw_Axis4();
                        break;
                    case "Sway":
                        axis4 = true;
                        this.Start_OutputSway_Axis4();
                        break;
                    case "Surge":
                        axis4 = true;
                        this.Start_OutputSurge_Axis4();
                        break;
                    case "Extra1":
                        axis4 = true;
                        this.Start_OutputExtra1_Axis4();
                        break;
                    case "Extra2":
                        axis4 = true;
                        this.Start_OutputExtra2_Axis4();
                        break;
                    case "Extra3":
                        axis4 = true;
                        this.Start_OutputExtra3_Axis4();
                        break;
                }

                // Fifth slot of axis 4. For example, "Sway" calls Start_OutputSway_Axis4. Earlier
                // matches on this axis are unaffected.
                switch (MyForm._AxisAssignments._Axis4DOF5)
                {
                    case "Roll":
                        axis4 = true;
                        this.Start_OutputRoll_Axis4();
                        break;
                    case "Pitch":
                        axis4 = true;
                        this.Start_OutputPitch_Axis4();
                        break;
                    case "Heave":
                        axis4 = true;
                        this.Start_OutputHeave_Axis4();
                        break;
                    case "Yaw":
                        axis4 = true;
                        this.Start_OutputYaw_Axis4();
                        break;
                    case "Sway":
                        axis4 = true;
                        this.Start_OutputSway_Axis4();
                        break;
                    case "Surge":
                        axis4 = true;
                        this.Start_OutputSurge_Axis4();
                        break;
                    case "Extra1":
                        axis4 = true;
                        this.Start_OutputExtra1_Axis4();
                        break;
                    case "Extra2":
                        axis4 = true;
                        this.Start_OutputExtra2_Axis4();
                        break;
                    case "Extra3":
                        axis4 = true;
                        this.Start_OutputExtra3_Axis4();
                        break;
                }

                // Last slot of axis 4. It completes the dispatch for axis 4 and fixes the value of
                // axis4 for the thread stage.
                switch (MyForm._AxisAssignments._Axis4DOF6)
                {
                    case "Roll":
                        axis4 = true;
                        this.Start_OutputRoll_Axis4();
                        break;
                    case "Pitch":
                        axis4 = true;
                        this.Start_OutputPitch_Axis4();
                        break;
                    case "Heave":
                        axis4 = true;
                        this.Start_OutputHeave_Axis4();
                        break;
                    case "Yaw":
                        axis4 = true;
                        this.Start_OutputYaw_Axis4();
                        break;
                    case "Sway":
                        axis4 = true;
                        this.Start_OutputSway_Axis4();
                        break;
                    case "Surge":
                        axis4 = true;
                        this.Start_OutputSurge_Axis4();
                        break;
                    case "Extra1":
                        axis4 = true;
                        this.Start_OutputExtra1_Axis4();
                        break;
                    case "Extra2":
                        axis4 = true;
                        this.Start_OutputExtra2_Axis4();
                        break;
                    case "Extra3":
                        axis4 = true;
                        this.Start_OutputExtra3_Axis4();
                        break;
                }

                // Axis 5 starts here, with the same nine labels and Axis5 methods. For example,
                // "Roll" calls Start_OutputRoll_Axis5.
                switch (MyForm._AxisAssignments._Axis5DOF1)
                {
                    case "Roll":
                        axis5 = true;
                        this.Start_OutputRoll_Axis5();
                        break;
                    case "Pitch":
                        axis5 = true;
                        this.Start_OutputPitch_Axis5();
                        break;
                    case "Heave":
                        axis5 = true;
                        this.Start_OutputHeave_Axis5();
                        break;
                    case "Yaw":
                        axis5 = true;
                        this.Start_OutputYaw_Axis5();
                        break;
                    case "Sway":
                        axis5 = true;
                        this.Start_OutputSway_Axis5();
                        break;
                    case "Surge":
                        axis5 = true;
                        this.Start_OutputSurge_Axis5();
                        break;
                    case "Extra1":
                        axis5 = true;
                        this.Start_OutputExtra1_Axis5();
                        break;
                    case "Extra2":
                        axis5 = true;
                        this.Start_OutputExtra2_Axis5();
                        break;
                    case "Extra3":
                        axis5 = true;
                        this.Start_OutputExtra3_Axis5();
                        break;
                }

                // Second slot of axis 5. For example, "Extra2" calls Start_OutputExtra2_Axis5 and
                // sets axis5.
                switch (MyForm._AxisAssignments._Axis5DOF2)
                {
                    case "Roll":
                        axis5 = true;
                        this.Start_OutputRoll_Axis5();
                        break;
                    case "Pitch":
                        axis5 = true;
                        this.Start_OutputPitch_Axis5();
                        break;
                    case "Heave":
                        axis5 = true;
                        this.Start_OutputHeave_Axis5();
                        break;
                    case "Yaw":
                        axis5 = true;
                        this.Start_OutputYaw_Axis5();
                        break;
                    case "Sway":
                        axis5 = true;
                        this.Start_OutputSway_Axis5();
                        break;
                    case "Surge":
                        axis5 = true;
                        this.Start_OutputSurge_Axis5();
                        break;
                    case "Extra1":
                        axis5 = true;
                        this.Start_OutputExtra1_Axis5();
                        break;
                    case "Extra2":
                        axis5 = true;
                        this.Start_OutputExtra2_Axis5();
                        break;
                    case "Extra3":
                        axis5 = true;
                        this.Start_OutputExtra3_Axis5();
                        break;
                }

                // Third slot of axis 5. A duplicate of a name already used in slot 1 or 2 calls
                // the same Start method again; nothing here merges or skips it.
                switch (MyForm._AxisAssignments._Axis5DOF3)
                {
                    case "Roll":
                        axis5 = true;
                        this.Start_OutputRoll_Axis5();
                        break;
                    case "Pitch":
                        axis5 = true;
                        this.Start_OutputPitch_Axis5();
                        break;
                    case "Heave":
                        axis5 = true;
                        this.Start_OutputHeave_Axis5();
                        break;
                    case "Yaw":
                        axis5 = true;
                        this.Start_OutputYaw_Axis5();
                        break;
                    case "Sway":
                        axis5 = true;
                        this.Start_OutputSway_Axis5();
                        break;
                    case "Surge":
                        axis5 = true;
                        this.Start_OutputSurge_Axis5();
                        break;
                    case "Extra1":
                        axis5 = true;
                        this.Start_OutputExtra1_Axis5();
                        break;
                    case "Extra2":
                        axis5 = true;
                        this.Start_OutputExtra2_Axis5();
                        break;
                    case "Extra3":
                        axis5 = true;
                        this.Start_OutputExtra3_Axis5();
                        break;
                }

                // Fourth slot of axis 5. For example, "Surge" calls Start_OutputSurge_Axis5.
                switch (MyForm._AxisAssignments._Axis5DOF4)
                {
                    case "Roll":
                        axis5 = true;
                        this.Start_OutputRoll_Axis5();
                        break;
                    case "Pitch":
                        axis5 = true;
                        this.Start_OutputPitch_Axis5();
                        break;
                    case "Heave":
                        axis5 = true;
                        this.Start_OutputHeave_Axis5();
                        break;
                    case "Yaw":
                        axis5 = true;
                        this.Start_OutputYaw_Axis5();
                        break;
                    case "Sway":
                        axis5 = true;
                        this.Start_OutputSway_Axis5();
                        break;
                    case "Surge":
                        axis5 = true;
                        this.Start_OutputSurge_Axis5();
                        break;
                    case "Extra1":
                        axis5 = true;
                        this.Start_OutputExtra1_Axis5();
                        break;
                    case "Extra2":
                        axis5 = true;
                        this.Start_OutputExtra2_Axis5();
                        break;
                    case "Extra3":
                        axis5 = true;
                        this.Start_OutputExtra3_Axis5();
                        break;
                }

                // Fifth slot of axis 5. A null or unlisted value is skipped, like in every other
                // switch.
                switch (MyForm._AxisAssignments._Axis5DOF5)
                {
                    case "Roll":
                        axis5 = true;
                        this.Start_OutputRoll_Axis5();
                        break;
                    case "Pitch":
                        axis5 = true;
                        this.Start_OutputPitch_Axis5();
                        break;
                    case "Heave":
                        axis5 = true;
                        this.Start_OutputHeave_Axis5();
                        break;
                    case "Yaw":
                        axis5 = true;
                        this.Start_OutputYaw_Axis5();
                        break;
                    case "Sway":
                        axis5 = true;
                        this.Start_OutputSway_Axis5();
                        break;
                    case "Surge":
                        axis5 = true;
                        this.Start_OutputSurge_Axis5();
                        break;
                    case "Extra1":
                        axis5 = true;
                        this.Start_OutputExtra1_Axis5();
                        break;
                    case "Extra2":
                        axis5 = true;
                        this.Start_OutputExtra2_Axis5();
                        break;
                    case "Extra3":
                        axis5 = true;
                        this.Start_OutputExtra3_Axis5();
                        break;
                }

                // Last slot of axis 5. After this switch, axis5 is final.
                switch (MyForm._AxisAssignments._Axis5DOF6)
                {
                    case "Roll":
                        axis5 = true;
                        this.Start_OutputRoll_Axis5();
                        break;
                    case "Pitch":
                        axis5 = true;
                        this.Start_OutputPitch_Axis5();
                        break;
                    case "Heave":
                        axis5 = true;
                        this.Start_OutputHeave_Axis5();
                        break;
                    case "Yaw":
                        axis5 = true;
                        this.Start_OutputYaw_Axis5();
                        break;
                    case "Sway":
                        axis5 = true;
                        this.Start_OutputSway_Axis5();
                        break;
                    case "Surge":
                        axis5 = true;
                        this.Start_OutputSurge_Axis5();
                        break;
                    case "Extra1":
                        axis5 = true;
                        this.Start_OutputExtra1_Axis5();
                        break;
                    case "Extra2":
                        axis5 = true;
                        this.Start_OutputExtra2_Axis5();
                        break;
                    case "Extra3":
                        axis5 = true;
                        this.Start_OutputExtra3_Axis5();
                        break;
                }

                // Axis 6 starts here. For example, "Yaw" calls Start_OutputYaw_Axis6 and sets
                // axis6.
                switch (MyForm._AxisAssignments._Axis6DOF1)
                {
                    case "Roll":
                        axis6 = true;
                        this.Start_OutputRoll_Axis6();
                        break;
                    case "Pitch":
                        axis6 = true;
                        this.Start_OutputPitch_Axis6();
                        break;
                    case "Heave":
                        axis6 = true;
                        this.Start_OutputHeave_Axis6();
                        break;
                    case "Yaw":
                        axis6 = true;
                        this.Start_OutputYaw_Axis6();
                        break;
                    case "Sway":
                        axis6 = true;
                        this.Start_OutputSway_Axis6();
                        break;
                    case "Surge":
                        axis6 = true;
                        this.Start_OutputSurge_Axis6();
                        break;
                    case "Extra1":
                        axis6 = true;
                        this.Start_OutputExtra1_Axis6();
                        break;
                    case "Extra2":
                        axis6 = true;
                        this.Start_OutputExtra2_Axis6();
                        break;
                    case "Extra3":
                        axis6 = true;
                        this.Start_OutputExtra3_Axis6();
                        break;
                }

                // Second slot of axis 6. For example, "Heave" calls Start_OutputHeave_Axis6.
                switch (MyForm._AxisAssignments._Axis6DOF2)
                {
                    case "Roll":
                        axis6 = true;
                        this.Start_OutputRoll_Axis6();
                        break;
                    case "Pitch":
                        axis6 = true;
                        this.Start_OutputPitch_Axis6();
                        break;
                    case "Heave":
                        axis6 = true;
                        this.Start_OutputHeave_Axis6();
                        break;
                    case "Yaw":
                        axis6 = true;
                        this.Start_OutputYaw_Axis6();
                        break;
                    case "Sway":
                        axis6 = true;
                        this.Start_OutputSway_Axis6();
                        break;
                    case "Surge":
                        axis6 = true;
                        this.Start_OutputSurge_Axis6();
                        break;
                    case "Extra1":
                        axis6 = true;
                        this.Start_OutputExtra1_Axis6();
                        break;
                    case "Extra2":
                        axis6 = true;
                        this.Start_OutputExtra2_Axis6();
                        break;
                    case "Extra3":
                        axis6 = true;
                        this.Start_OutputExtra3_Axis6();
                        break;
                }

                // Third slot of axis 6. For example, "Extra1" calls Start_OutputExtra1_Axis6.
                switch (MyForm._AxisAssignments._Axis6DOF3)
                {
                    case "Roll":
                        axis6 = true;
                        this.Start_OutputRoll_Axis6();
                        break;
                    case "Pitch":
                        axis6 = true;
                        this.Start_OutputPitch_Axis6();
                        break;
                    case "Heave":
                        axis6 = true;
                        this.Start_OutputHeave_Axis6();
                        break;
                    case "Yaw":
                        axis6 = true;
                        this.Start_OutputYaw_Axis6();
                        break;
                    case "Sway":
                        axis6 = true;
                        this.Start_OutputSway_Axis6();
                        break;
                    case "Surge":
                        axis6 = true;
                        this.Start_OutputSurge_Axis6();
                        break;
                    case "Extra1":
                        axis6 = true;
                        this.Start_OutputExtra1_Axis6();
                        break;
                    case "Extra2":
                        axis6 = true;
                        this.Start_OutputExtra2_Axis6();
                        break;
                    case "Extra3":
                        axis6 = true;
                        this.Start_OutputExtra3_Axis6();
                        break;
                }

                // Fourth slot of axis 6. For example, "Pitch" calls Start_OutputPitch_Axis6.
                switch (MyForm._AxisAssignments._Axis6DOF4)
                {
                    case "Roll":
                        axis6 = true;
                        this.Start_OutputRoll_Axis6();
                        break;
                    case "Pitch":
                        axis6 = true;
                        this.Start_OutputPitch_Axis6();
                        break;
                    case "Heave":
                        axis6 = true;
                        this.Start_OutputHeave_Axis6();
                        break;
                    case "Yaw":
                        axis6 = true;
                        this.Start_OutputYaw_Axis6();
                        break;
                    case "Sway":
                        axis6 = true;
                        this.Start_OutputSway_Axis6();
                        break;
                    case "Surge":
                        axis6 = true;
                        this.Start_OutputSurge_Axis6();
                        break;
                    case "Extra1":
                        axis6 = true;
                        this.Start_OutputExtra1_Axis6();
                        break;
                    case "Extra2":
                        axis6 = true;
                        this.Start_OutputExtra2_Axis6();
                        break;
                    case "Extra3":
                        axis6 = true;
                        this.Start_OutputExtra3_Axis6();
                        break;
                }

                // Fifth slot of axis 6. For example, "Extra3" calls Start_OutputExtra3_Axis6.
                switch (MyForm._AxisAssignments._Axis6DOF5)
                {
                    case "Roll":
                        axis6 = true;
                        this.Start_OutputRoll_Axis6();
                        break;
                    case "Pitch":
                        axis6 = true;
                        this.Start_OutputPitch_Axis6();
                        break;
                    case "Heave":
                        axis6 = true;
                        this.Start_OutputHeave_Axis6();
                        break;
                    case "Yaw":
                        axis6 = true;
                        this.Start_OutputYaw_Axis6();
                        break;
                    case "Sway":
                        axis6 = true;
                        this.Start_OutputSway_Axis6();
                        break;
                    case "Surge":
                        axis6 = true;
                        this.Start_OutputSurge_Axis6();
                        break;
                    case "Extra1":
                        axis6 = true;
                        this.Start_OutputExtra1_Axis6();
                        break;
                    case "Extra2":
                        axis6 = true;
                        this.Start_OutputExtra2_Axis6();
                        break;
                    case "Extra3":
                        axis6 = true;
                        this.Start_OutputExtra3_Axis6();
                        break;
                }

                // Last of the 36 switches. When it finishes, every matched Start method has
                // returned, and the six flags hold which axes get a thread.
                switch (MyForm._AxisAssignments._Axis6DOF6)
                {
                    case "Roll":
                        axis6 = true;
                        this.Start_OutputRoll_Axis6();
                        break;
                    case "Pitch":
                        axis6 = true;
                        this.Start_OutputPitch_Axis6();
                        break;
                    case "Heave":
                        axis6 = true;
                        this.Start_OutputHeave_Axis6();
                        break;
                    case "Yaw":
                        axis6 = true;
                        this.Start_OutputYaw_Axis6();
                        break;
                    case "Sway":
                        axis6 = true;
                        this.Start_OutputSway_Axis6();
                        break;
                    case "Surge":
                        axis6 = true;
                        this.Start_OutputSurge_Axis6();
                        break;
                    case "Extra1":
                        axis6 = true;
                        this.Start_OutputExtra1_Axis6();
                        break;
                    case "Extra2":
                        axis6 = true;
                        this.Start_OutputExtra2_Axis6();
                        break;
                    case "Extra3":
                        axis6 = true;
                        this.Start_OutputExtra3_Axis6();
                        break;
                }

                // The thread stage starts only after all dispatch is done, so each axis thread
                // begins after its Start methods, and every other axis's, have returned. Threads
                // start in axis order, 1 to 6.
                if (axis1)
                {
                    // A new thread is created per call. Since the reference is only held in this
                    // local, nothing here can later join or stop the thread.
                    Thread Axis_Calculation_Thread = new Thread(new ThreadStart(this.Axis1_Calulations));
                    // Background threads don't keep the process alive. Once the foreground threads
                    // end, this thread is stopped along with the process.
                    Axis_Calculation_Thread.IsBackground = true;
                    // Start returns right away. Axis1_Calulations then runs at the same time as
                    // the rest of this method and the other axis threads.
                    Axis_Calculation_Thread.Start();
                }

                // Runs only if one of the six axis 2 slots matched; otherwise Axis2_Calulations is
                // never started by this call.
                if (axis2)
                {
                    // The variable name repeats in each if block, but each block has its own
                    // scope, so each axis gets a separate Thread object.
                    Thread Axis_Calculation_Thread = new Thread(new ThreadStart(this.Axis2_Calulations));
                    Axis_Calculation_Thread.IsBackground = true;
                    Axis_Calculation_Thread.Start();
                }

                // Axis 3 gets its own thread only when axis3 is true. Axes with no matched slot
                // add no thread.
                if (axis3)
                {
                    Thread Axis_Calculation_Thread = new Thread(new ThreadStart(this.Axis3_Calulations));
                    Axis_Calculation_Thread.IsBackground = true;
                    Axis_Calculation_Thread.Start();
                }

                // In total, between zero and six threads are started, one for each axis flag that
                // is true. For example, matches only on axes 1 and 4 start exactly two threads.
                if (axis4)
                {
                    Thread Axis_Calculation_Thread = new Thread(new ThreadStart(this.Axis4_Calulations));
                    Axis_Calculation_Thread.IsBackground = true;
                    Axis_Calculation_Thread.Start();
                }

                // Axis 5's thread is independent of the others. Whether it starts depends only on
                // axis5, not on which other axes matched.
                if (axis5)
                {
                    Thread Axis_Calculation_Thread = new Thread(new ThreadStart(this.Axis5_Calulations));
                    Axis_Calculation_Thread.IsBackground = true;
                    Axis_Calculation_Thread.Start();
                }

                // Last axis. Once this block runs, the method returns with
                // Output_Calulations_Running still true.
                if (axis6)
                {
                    // Like the other axes, Axis6_Calulations is started as a background thread,
                    // and no reference to it is kept beyond this block.
                    Thread Axis_Calculation_Thread = new Thread(new ThreadStart(this.Axis6_Calulations));
                    Axis_Calculation_Thread.IsBackground = true;
                    Axis_Calculation_Thread.Start();
                }
            }
        }
    }
}
