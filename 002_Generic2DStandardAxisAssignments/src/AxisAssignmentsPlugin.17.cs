/*
 * Turns the per-axis force values into six axis totals. Each of the six AxisN_Calulations loops
 * repeats one pass while Output_Calulations_Running is true. In a pass, each of the axis's six
 * slots reads its force name, percent, reverse flag and boundary from MyForm._AxisAssignments. The
 * slot looks that name up among the axis's own _Output…_AxisN fields through Force_Output_AxisN,
 * then scales, reverses and bounds the value in Slot_Output and keeps it in an AxisN_ValueK_Out
 * field. The six shares are summed into _AxisNOutput, and no loop writes another axis's fields.
 */
namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : AxisAssignments_PluginAPI.IPlugin_AxisAssignments
    {
        /// <summary>
        /// One slot's share of an axis: the filtered force scaled by the slot's percent, reversed
        /// when the slot's direction is set, then limited by Boundry with the slot's Boundary.
        /// </summary>
        private double Slot_Output(double ForceOutput, int Percent, bool Reverse, int Boundary)
        {
            // ForceOutput is a double, so the product keeps its fraction: a force of 0.5 at 40
            // percent gives 0.5 * 40 / 100.0 = 0.2. A percent of 0 gives 0, and nothing here caps
            // Percent, so 150 gives 0.75 for the same force.
            double SlotValue = ForceOutput * Percent / 100.0;
            if (Reverse)
            {
                // The sign flip comes before the bound, so Boundry receives the value the axis
                // will use: 0.2 reversed reaches it as -0.2.
                SlotValue = -SlotValue;
            }
            // Only each slot is bounded; the sum formed in the AxisN_Calulations loops does not
            // pass through Boundry again, so six slots together can exceed any one slot's
            // boundary.
            return Boundry(SlotValue, Boundary);
        }

        /// <summary>
        /// The filtered output of the named force on axis 1; an empty slot gives 0.
        /// </summary>
        private double Force_Output_Axis1(string DOF)
        {
            // Matching is exact and case-sensitive against the same nine names the Force column of
            // UserControl_Settings offers after its empty first item. A null name matches no case
            // in a string switch, so it also falls to the final return.
            switch (DOF)
            {
                case "Roll":
                    return _OutputRoll_Axis1;
                case "Pitch":
                    return _OutputPitch_Axis1;
                case "Heave":
                    return _OutputHeave_Axis1;
                case "Yaw":
                    return _OutputYaw_Axis1;
                case "Sway":
                    return _OutputSway_Axis1;
                case "Surge":
                    return _OutputSurge_Axis1;
                case "Extra1":
                    return _OutputExtra1_Axis1;
                case "Extra2":
                    return _OutputExtra2_Axis1;
                case "Extra3":
                    return _OutputExtra3_Axis1;
            }
            // Reached for "" and for any name not listed above; Slot_Output then scales 0, so the
            // slot's share is whatever Boundry returns for 0.
            return 0;
        }

        /// <summary>
        /// Mixes the six slots of axis 1 into _Axis1Output until the calculations stop.
        /// </summary>
        private void Axis1_Calulations()
        {
            // The flag is tested only at the top of each pass. After it turns false, the loop
            // still finishes the current pass, including its sleep, before the method returns.
            while (Output_Calulations_Running)
            {
                // Every setting is read from MyForm._AxisAssignments at the moment it is used,
                // with no copy kept, so an edit on the form reaches the next slot computed.
                Axis1_Value1_Out = Slot_Output(Force_Output_Axis1(MyForm._AxisAssignments._Axis1DOF1), MyForm._AxisAssignments._Axis1PER1, MyForm._AxisAssignments._Axis1DIR1, MyForm._AxisAssignments._Axis1_DOF1_Filter_Boundary);
                Axis1_Value2_Out = Slot_Output(Force_Output_Axis1(MyForm._AxisAssignments._Axis1DOF2), MyForm._AxisAssignments._Axis1PER2, MyForm._AxisAssignments._Axis1DIR2, MyForm._AxisAssignments._Axis1_DOF2_Filter_Boundary);
                Axis1_Value3_Out = Slot_Output(Force_Output_Axis1(MyForm._AxisAssignments._Axis1DOF3), MyForm._AxisAssignments._Axis1PER3, MyForm._AxisAssignments._Axis1DIR3, MyForm._AxisAssignments._Axis1_DOF3_Filter_Boundary);
                Axis1_Value4_Out = Slot_Output(Force_Output_Axis1(MyForm._AxisAssignments._Axis1DOF4), MyForm._AxisAssignments._Axis1PER4, MyForm._AxisAssignments._Axis1DIR4, MyForm._AxisAssignments._Axis1_DOF4_Filter_Boundary);
                Axis1_Value5_Out = Slot_Output(Force_Output_Axis1(MyForm._AxisAssignments._Axis1DOF5), MyForm._AxisAssignments._Axis1PER5, MyForm._AxisAssignments._Axis1DIR5, MyForm._AxisAssignments._Axis1_DOF5_Filter_Boundary);
                Axis1_Value6_Out = Slot_Output(Force_Output_Axis1(MyForm._AxisAssignments._Axis1DOF6), MyForm._AxisAssignments._Axis1PER6, MyForm._AxisAssignments._Axis1DIR6, MyForm._AxisAssignments._Axis1_DOF6_Filter_Boundary);

                // The total is assigned in one statement after all six shares exist, so
                // Axis1Output keeps returning the previous total until then. Example: shares of
                // 0.2 and -0.1 with the other four at 0 give 0.1.
                _Axis1Output = Axis1_Value1_Out + Axis1_Value2_Out + Axis1_Value3_Out + Axis1_Value4_Out + Axis1_Value5_Out + Axis1_Value6_Out;

                // CalculateRateMS is the pause between passes. With 10 the loop makes at most
                // about 100 passes a second, fewer because each pass also takes its own time.
                System.Threading.Thread.Sleep(CalculateRateMS);
            }
        }

        /// <summary>
        /// The filtered output of the named force on axis 2; an empty slot gives 0.
        /// </summary>
        private double Force_Output_Axis2(string DOF)
        {
            // Axis 2 reads its own _Output…_Axis2 fields, so the same force name can give a
            // different value here than on axis 1.
            switch (DOF)
            {
                case "Roll":
                    return _OutputRoll_Axis2;
                case "Pitch":
                    return _OutputPitch_Axis2;
                case "Heave":
                    return _OutputHeave_Axis2;
                case "Yaw":
                    return _OutputYaw_Axis2;
                case "Sway":
                    return _OutputSway_Axis2;
                case "Surge":
                    return _OutputSurge_Axis2;
                case "Extra1":
                    return _OutputExtra1_Axis2;
                case "Extra2":
                    return _OutputExtra2_Axis2;
                case "Extra3":
                    return _OutputExtra3_Axis2;
            }
            return 0;
        }

        /// <summary>
        /// Mixes the six slots of axis 2 into _Axis2Output until the calculations stop.
        /// </summary>
        private void Axis2_Calulations()
        {
            // This method does not return while the flag stays true, so it blocks whatever thread
            // calls it for as long as the calculations run.
            while (Output_Calulations_Running)
            {
                // The four settings of a slot carry the same axis and slot number in their names.
                // The Value fields keep each slot's last share between passes.
                Axis2_Value1_Out = Slot_Output(Force_Output_Axis2(MyForm._AxisAssignments._Axis2DOF1), MyForm._AxisAssignments._Axis2PER1, MyForm._AxisAssignments._Axis2DIR1, MyForm._AxisAssignments._Axis2_DOF1_Filter_Boundary);
                Axis2_Value2_Out = Slot_Output(Force_Output_Axis2(MyForm._AxisAssignments._Axis2DOF2), MyForm._AxisAssignments._Axis2PER2, MyForm._AxisAssignments._Axis2DIR2, MyForm._AxisAssignments._Axis2_DOF2_Filter_Boundary);
                Axis2_Value3_Out = Slot_Output(Force_Output_Axis2(MyForm._AxisAssignments._Axis2DOF3), MyForm._AxisAssignments._Axis2PER3, MyForm._AxisAssignments._Axis2DIR3, MyForm._AxisAssignments._Axis2_DOF3_Filter_Boundary);
                Axis2_Value4_Out = Slot_Output(Force_Output_Axis2(MyForm._AxisAssignments._Axis2DOF4), MyForm._AxisAssignments._Axis2PER4, MyForm._AxisAssignments._Axis2DIR4, MyForm._AxisAssignments._Axis2_DOF4_Filter_Boundary);
                Axis2_Value5_Out = Slot_Output(Force_Output_Axis2(MyForm._AxisAssignments._Axis2DOF5), MyForm._AxisAssignments._Axis2PER5, MyForm._AxisAssignments._Axis2DIR5, MyForm._AxisAssignments._Axis2_DOF5_Filter_Boundary);
                Axis2_Value6_Out = Slot_Output(Force_Output_Axis2(MyForm._AxisAssignments._Axis2DOF6), MyForm._AxisAssignments._Axis2PER6, MyForm._AxisAssignments._Axis2DIR6, MyForm._AxisAssignments._Axis2_DOF6_Filter_Boundary);

                // Example: slot 1 set to Pitch at 0.3 with 50 percent gives 0.15. Slot 2 set to
                // Pitch reversed at 50 percent gives -0.15, so the total is 0 if Boundry leaves
                // both unchanged.
                _Axis2Output = Axis2_Value1_Out + Axis2_Value2_Out + Axis2_Value3_Out + Axis2_Value4_Out + Axis2_Value5_Out + Axis2_Value6_Out;

                // CalculateRateMS is one field shared by all six loops, so changing it changes the
                // pace of every axis.
                System.Threading.Thread.Sleep(CalculateRateMS);
            }
        }

        /// <summary>
        /// The filtered output of the named force on axis 3; an empty slot gives 0.
        /// </summary>
        private double Force_Output_Axis3(string DOF)
        {
            // Same mapping as the other axes. A new force name needs a case in each of the six
            // lookups and an item in the Force column, or its slots read 0.
            switch (DOF)
            {
                case "Roll":
                    return _OutputRoll_Axis3;
                case "Pitch":
                    return _OutputPitch_Axis3;
                case "Heave":
                    return _OutputHeave_Axis3;
                case "Yaw":
                    return _OutputYaw_Axis3;
                case "Sway":
                    return _OutputSway_Axis3;
                case "Surge":
                    return _OutputSurge_Axis3;
                case "Extra1":
                    return _OutputExtra1_Axis3;
                case "Extra2":
                    return _OutputExtra2_Axis3;
                case "Extra3":
                    return _OutputExtra3_Axis3;
            }
            return 0;
        }

        /// <summary>
        /// Mixes the six slots of axis 3 into _Axis3Output until the calculations stop.
        /// </summary>
        private void Axis3_Calulations()
        {
            // Output_Calulations_Running is a single flag tested by all six loops, so clearing it
            // ends every axis, not only this one.
            while (Output_Calulations_Running)
            {
                Axis3_Value1_Out = Slot_Output(Force_Output_Axis3(MyForm._AxisAssignments._Axis3DOF1), MyForm._AxisAssignments._Axis3PER1, MyForm._AxisAssignments._Axis3DIR1, MyForm._AxisAssignments._Axis3_DOF1_Filter_Boundary);
                Axis3_Value2_Out = Slot_Output(Force_Output_Axis3(MyForm._AxisAssignments._Axis3DOF2), MyForm._AxisAssignments._Axis3PER2, MyForm._AxisAssignments._Axis3DIR2, MyForm._AxisAssignments._Axis3_DOF2_Filter_Boundary);
                Axis3_Value3_Out = Slot_Output(Force_Output_Axis3(MyForm._AxisAssignments._Axis3DOF3), MyForm._AxisAssignments._Axis3PER3, MyForm._AxisAssignments._Axis3DIR3, MyForm._AxisAssignments._Axis3_DOF3_Filter_Boundary);
                Axis3_Value4_Out = Slot_Output(Force_Output_Axis3(MyForm._AxisAssignments._Axis3DOF4), MyForm._AxisAssignments._Axis3PER4, MyForm._AxisAssignments._Axis3DIR4, MyForm._AxisAssignments._Axis3_DOF4_Filter_Boundary);
                Axis3_Value5_Out = Slot_Output(Force_Output_Axis3(MyForm._AxisAssignments._Axis3DOF5), MyForm._AxisAssignments._Axis3PER5, MyForm._AxisAssignments._Axis3DIR5, MyForm._AxisAssignments._Axis3_DOF5_Filter_Boundary);
                Axis3_Value6_Out = Slot_Output(Force_Output_Axis3(MyForm._AxisAssignments._Axis3DOF6), MyForm._AxisAssignments._Axis3PER6, MyForm._AxisAssignments._Axis3DIR6, MyForm._AxisAssignments._Axis3_DOF6_Filter_Boundary);

                // Example: Heave at 0.4 with 150 percent gives 0.6 before Boundry. With the other
                // slots at 0, the total is whatever Boundry makes of 0.6 under that slot's
                // boundary.
                _Axis3Output = Axis3_Value1_Out + Axis3_Value2_Out + Axis3_Value3_Out + Axis3_Value4_Out + Axis3_Value5_Out + Axis3_Value6_Out;

                System.Threading.Thread.Sleep(CalculateRateMS);
            }
        }

        /// <summary>
        /// The filtered output of the named force on axis 4; an empty slot gives 0.
        /// </summary>
        private double Force_Output_Axis4(string DOF)
        {
            // The value comes straight from the field as it stands at the call; the lookup keeps
            // no copy of its own between passes.
            switch (DOF)
            {
                case "Roll":
                    return _OutputRoll_Axis4;
                case "Pitch":
                    return _OutputPitch_Axis4;
                case "Heave":
                    return _OutputHeave_Axis4;
                case "Yaw":
                    return _OutputYaw_Axis4;
                case "Sway":
                    return _OutputSway_Axis4;
                case "Surge":
                    return _OutputSurge_Axis4;
                case "Extra1":
                    return _OutputExtra1_Axis4;
                case "Extra2":
                    return _OutputExtra2_Axis4;
                case "Extra3":
                    return _OutputExtra3_Axis4;
            }
            return 0;
        }

        /// <summary>
        /// Mixes the six slots of axis 4 into _Axis4Output until the calculations stop.
        /// </summary>
        private void Axis4_Calulations()
        {
            // Like the other loops, a false flag on entry makes the method return at once without
            // writing _Axis4Output.
            while (Output_Calulations_Running)
            {
                // Slots are computed in order 1 to 6, but the order does not change the total,
                // since each share depends only on its own slot's settings and force value.
                Axis4_Value1_Out = Slot_Output(Force_Output_Axis4(MyForm._AxisAssignments._Axis4DOF1), MyForm._AxisAssignments._Axis4PER1, MyForm._AxisAssignments._Axis4DIR1, MyForm._AxisAssignments._Axis4_DOF1_Filter_Boundary);
                Axis4_Value2_Out = Slot_Output(Force_Output_Axis4(MyForm._AxisAssignments._Axis4DOF2), MyForm._AxisAssignments._Axis4PER2, MyForm._AxisAssignments._Axis4DIR2, MyForm._AxisAssignments._Axis4_DOF2_Filter_Boundary);
                Axis4_Value3_Out = Slot_Output(Force_Output_Axis4(MyForm._AxisAssignments._Axis4DOF3), MyForm._AxisAssignments._Axis4PER3, MyForm._AxisAssignments._Axis4DIR3, MyForm._AxisAssignments._Axis4_DOF3_Filter_Boundary);
                Axis4_Value4_Out = Slot_Output(Force_Output_Axis4(MyForm._AxisAssignments._Axis4DOF4), MyForm._AxisAssignments._Axis4PER4, MyForm._AxisAssignments._Axis4DIR4, MyForm._AxisAssignments._Axis4_DOF4_Filter_Boundary);
                Axis4_Value5_Out = Slot_Output(Force_Output_Axis4(MyForm._AxisAssignments._Axis4DOF5), MyForm._AxisAssignments._Axis4PER5, MyForm._AxisAssignments._Axis4DIR5, MyForm._AxisAssignments._Axis4_DOF5_Filter_Boundary);
                Axis4_Value6_Out = Slot_Output(Force_Output_Axis4(MyForm._AxisAssignments._Axis4DOF6), MyForm._AxisAssignments._Axis4PER6, MyForm._AxisAssignments._Axis4DIR6, MyForm._AxisAssignments._Axis4_DOF6_Filter_Boundary);

                // Example: Surge at 0.8 with 25 percent gives 0.2, and Sway at -0.4 with 50
                // percent reversed gives 0.2, so the total is 0.4 if Boundry leaves both
                // unchanged.
                _Axis4Output = Axis4_Value1_Out + Axis4_Value2_Out + Axis4_Value3_Out + Axis4_Value4_Out + Axis4_Value5_Out + Axis4_Value6_Out;

                // The pause follows the write, so a new total appears at most once per pass.
                System.Threading.Thread.Sleep(CalculateRateMS);
            }
        }

        /// <summary>
        /// The filtered output of the named force on axis 5; an empty slot gives 0.
        /// </summary>
        private double Force_Output_Axis5(string DOF)
        {
            // Naming the same force in two slots reads the same axis-5 field twice, so both slots
            // start from the same value and differ only in percent, direction and boundary.
            switch (DOF)
            {
                case "Roll":
                    return _OutputRoll_Axis5;
                case "Pitch":
                    return _OutputPitch_Axis5;
                case "Heave":
                    return _OutputHeave_Axis5;
                case "Yaw":
                    return _OutputYaw_Axis5;
                case "Sway":
                    return _OutputSway_Axis5;
                case "Surge":
                    return _OutputSurge_Axis5;
                case "Extra1":
                    return _OutputExtra1_Axis5;
                case "Extra2":
                    return _OutputExtra2_Axis5;
                case "Extra3":
                    return _OutputExtra3_Axis5;
            }
            return 0;
        }

        /// <summary>
        /// Mixes the six slots of axis 5 into _Axis5Output until the calculations stop.
        /// </summary>
        private void Axis5_Calulations()
        {
            while (Output_Calulations_Running)
            {
                // Each slot of axis 5 goes through Force_Output_Axis5 only, so its settings always
                // pair with axis-5 force fields.
                Axis5_Value1_Out = Slot_Output(Force_Output_Axis5(MyForm._AxisAssignments._Axis5DOF1), MyForm._AxisAssignments._Axis5PER1, MyForm._AxisAssignments._Axis5DIR1, MyForm._AxisAssignments._Axis5_DOF1_Filter_Boundary);
                Axis5_Value2_Out = Slot_Output(Force_Output_Axis5(MyForm._AxisAssignments._Axis5DOF2), MyForm._AxisAssignments._Axis5PER2, MyForm._AxisAssignments._Axis5DIR2, MyForm._AxisAssignments._Axis5_DOF2_Filter_Boundary);
                Axis5_Value3_Out = Slot_Output(Force_Output_Axis5(MyForm._AxisAssignments._Axis5DOF3), MyForm._AxisAssignments._Axis5PER3, MyForm._AxisAssignments._Axis5DIR3, MyForm._AxisAssignments._Axis5_DOF3_Filter_Boundary);
                Axis5_Value4_Out = Slot_Output(Force_Output_Axis5(MyForm._AxisAssignments._Axis5DOF4), MyForm._AxisAssignments._Axis5PER4, MyForm._AxisAssignments._Axis5DIR4, MyForm._AxisAssignments._Axis5_DOF4_Filter_Boundary);
                Axis5_Value5_Out = Slot_Output(Force_Output_Axis5(MyForm._AxisAssignments._Axis5DOF5), MyForm._AxisAssignments._Axis5PER5, MyForm._AxisAssignments._Axis5DIR5, MyForm._AxisAssignments._Axis5_DOF5_Filter_Boundary);
                Axis5_Value6_Out = Slot_Output(Force_Output_Axis5(MyForm._AxisAssignments._Axis5DOF6), MyForm._AxisAssignments._Axis5PER6, MyForm._AxisAssignments._Axis5DIR6, MyForm._AxisAssignments._Axis5_DOF6_Filter_Boundary);

                // Example: six slots each giving 0.1 add up to 0.6 on this axis, above the 0.1
                // that any one slot produced.
                _Axis5Output = Axis5_Value1_Out + Axis5_Value2_Out + Axis5_Value3_Out + Axis5_Value4_Out + Axis5_Value5_Out + Axis5_Value6_Out;

                System.Threading.Thread.Sleep(CalculateRateMS);
            }
        }

        /// <summary>
        /// The filtered output of the named force on axis 6; an empty slot gives 0.
        /// </summary>
        private double Force_Output_Axis6(string DOF)
        {
            // A name in another letter case, such as "roll", matches no case here and gives 0.
            switch (DOF)
            {
                case "Roll":
                    return _OutputRoll_Axis6;
                case "Pitch":
                    return _OutputPitch_Axis6;
                case "Heave":
                    return _OutputHeave_Axis6;
                case "Yaw":
                    return _OutputYaw_Axis6;
                case "Sway":
                    return _OutputSway_Axis6;
                case "Surge":
                    return _OutputSurge_Axis6;
                case "Extra1":
                    return _OutputExtra1_Axis6;
                case "Extra2":
                    return _OutputExtra2_Axis6;
                case "Extra3":
                    return _OutputExtra3_Axis6;
            }
            return 0;
        }

        /// <summary>
        /// Mixes the six slots of axis 6 into _Axis6Output until the calculations stop.
        /// </summary>
        private void Axis6_Calulations()
        {
            // All six loops share Slot_Output, so a change there affects every axis at once, while
            // a change to this loop affects axis 6 only.
            while (Output_Calulations_Running)
            {
                // The AxisN_ValueK_Out fields hold each slot's last share after the pass ends,
                // until the next pass overwrites them.
                Axis6_Value1_Out = Slot_Output(Force_Output_Axis6(MyForm._AxisAssignments._Axis6DOF1), MyForm._AxisAssignments._Axis6PER1, MyForm._AxisAssignments._Axis6DIR1, MyForm._AxisAssignments._Axis6_DOF1_Filter_Boundary);
                Axis6_Value2_Out = Slot_Output(Force_Output_Axis6(MyForm._AxisAssignments._Axis6DOF2), MyForm._AxisAssignments._Axis6PER2, MyForm._AxisAssignments._Axis6DIR2, MyForm._AxisAssignments._Axis6_DOF2_Filter_Boundary);
                Axis6_Value3_Out = Slot_Output(Force_Output_Axis6(MyForm._AxisAssignments._Axis6DOF3), MyForm._AxisAssignments._Axis6PER3, MyForm._AxisAssignments._Axis6DIR3, MyForm._AxisAssignments._Axis6_DOF3_Filter_Boundary);
                Axis6_Value4_Out = Slot_Output(Force_Output_Axis6(MyForm._AxisAssignments._Axis6DOF4), MyForm._AxisAssignments._Axis6PER4, MyForm._AxisAssignments._Axis6DIR4, MyForm._AxisAssignments._Axis6_DOF4_Filter_Boundary);
                Axis6_Value5_Out = Slot_Output(Force_Output_Axis6(MyForm._AxisAssignments._Axis6DOF5), MyForm._AxisAssignments._Axis6PER5, MyForm._AxisAssignments._Axis6DIR5, MyForm._AxisAssignments._Axis6_DOF5_Filter_Boundary);
                Axis6_Value6_Out = Slot_Output(Force_Output_Axis6(MyForm._AxisAssignments._Axis6DOF6), MyForm._AxisAssignments._Axis6PER6, MyForm._AxisAssignments._Axis6DIR6, MyForm._AxisAssignments._Axis6_DOF6_Filter_Boundary);

                // Example: slot 1 at 100 percent of a 0.5 force gives 0.5. With the other five
                // slots giving 0, Axis6Output reads 0.5 once Boundry leaves it unchanged.
                _Axis6Output = Axis6_Value1_Out + Axis6_Value2_Out + Axis6_Value3_Out + Axis6_Value4_Out + Axis6_Value5_Out + Axis6_Value6_Out;

                // Once the flag is cleared, this sleep is the last step before the loop test ends
                // the method.
                System.Threading.Thread.Sleep(CalculateRateMS);
            }
        }
    }
}
