namespace Generic2DStandard_AxisAssignmentsPlugin
{
	public partial class AxisAssignmentsPlugin
	{
		private double Boundry(double InputValue, int BoundryValue)
		{
			if (BoundryValue != 0)
			{
				if (InputValue < 0)
				{
					if (InputValue < BoundryValue * -0.0001)
					{
						InputValue = BoundryValue * -0.0001;
					}
				}
				else if (InputValue > 0)
				{
					if (InputValue > BoundryValue * 0.0001)
					{
						InputValue = BoundryValue * 0.0001;
					}
				}
			}
			return InputValue;
		}
		
		
		private void Start_OutputRoll_Axis1()
		{			
			Roll_Filters_Axis1 = new Cls_Filters();
			if (MyForm._AxisAssignments._Axis1DOF1 == "Roll")
			{
					Roll_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis1 =  MyForm._AxisAssignments._Axis1_DOF1_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF2 == "Roll")
			{
					Roll_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis1 =  MyForm._AxisAssignments._Axis1_DOF2_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis1DOF3 == "Roll")
			{
					Roll_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis1 =  MyForm._AxisAssignments._Axis1_DOF3_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF3_Filter_TractionLoss;
			}
            else if (MyForm._AxisAssignments._Axis1DOF4 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF5 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis1DOF6 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis1 = MyForm._AxisAssignments._Axis1_DOF6_Filter_TractionLoss;
            }

            if (Roll_Filter_WashoutGain_Axis1 != 0)
            {
                Roll_Filters_Axis1.StartWashout(Roll_Filter_WashoutGain_Axis1, Roll_Filter_WashoutReturn_Axis1);
            }
            else if (Roll_Filter_TractionLoss_Axis1 != 0)
            {
                Roll_Filters_Axis1.StartWashout_TractionLoss(Roll_Filter_TractionLoss_Axis1);
            }

            if (Roll_Filter_Smoothing_Axis1 != 0)
            {
                Roll_Filters_Axis1.Smoothing_Start(Roll_Filter_Smoothing_Axis1);
            }

            Output_Calulations_Running = true;
            System.Threading.Thread OutputThread;
            OutputThread = new System.Threading.Thread(OutputRoll_Axis1);
            OutputThread.IsBackground = true;
            OutputThread.Start();
        }
		
		private void OutputRoll_Axis1()
		{
			while (Output_Calulations_Running)
			{
				Roll_Output_Axis1 = _Roll_Input;

                Roll_Output_Axis1 = Roll_Filters_Axis1.DeadZone(Roll_Output_Axis1, Roll_Filter_DeadZone_Axis1);
                
                Roll_Output_Axis1 = Roll_Filters_Axis1.Washout_SetGet(Roll_Output_Axis1);
                Roll_Output_Axis1 = Roll_Filters_Axis1.WashoutTractionLoss_SetGet(Roll_Output_Axis1);

				Roll_Output_Axis1 = Roll_Filters_Axis1.Smoothing(Roll_Output_Axis1);
				
				_OutputRoll_Axis1 = Roll_Output_Axis1;
				
				System.Threading.Thread.Sleep(1);
			}
		}

		
		private void Start_OutputRoll_Axis2()
		{			
					Roll_Filters_Axis2 = new Cls_Filters();
			if (MyForm._AxisAssignments._Axis2DOF1 == "Roll")
			{
					Roll_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis2 =  MyForm._AxisAssignments._Axis2_DOF1_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF2 == "Roll")
			{
					Roll_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis2 =  MyForm._AxisAssignments._Axis2_DOF2_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis2DOF3 == "Roll")
			{
					Roll_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis2 =  MyForm._AxisAssignments._Axis2_DOF3_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF3_Filter_TractionLoss;
			}
            else if (MyForm._AxisAssignments._Axis2DOF4 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF5 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis2DOF6 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis2 = MyForm._AxisAssignments._Axis2_DOF6_Filter_TractionLoss;
            }

            if (Roll_Filter_WashoutGain_Axis2 != 0)
            {
                Roll_Filters_Axis2.StartWashout(Roll_Filter_WashoutGain_Axis2, Roll_Filter_WashoutReturn_Axis2);
            }
            else if (Roll_Filter_TractionLoss_Axis2 != 0)
            {
                Roll_Filters_Axis2.StartWashout_TractionLoss(Roll_Filter_TractionLoss_Axis2);
            }

            if (Roll_Filter_Smoothing_Axis2 != 0)
            {
                Roll_Filters_Axis2.Smoothing_Start(Roll_Filter_Smoothing_Axis2);
            }

            Output_Calulations_Running = true;
            System.Threading.Thread OutputThread;
            OutputThread = new System.Threading.Thread(OutputRoll_Axis2);
            OutputThread.IsBackground = true;
            OutputThread.Start();
        }
		
		private void OutputRoll_Axis2()
		{
			while (Output_Calulations_Running)
			{
				Roll_Output_Axis2 = _Roll_Input;

                Roll_Output_Axis2 = Roll_Filters_Axis2.DeadZone(Roll_Output_Axis2, Roll_Filter_DeadZone_Axis2);
                
                Roll_Output_Axis2 = Roll_Filters_Axis2.Washout_SetGet(Roll_Output_Axis2);
                Roll_Output_Axis2 = Roll_Filters_Axis2.WashoutTractionLoss_SetGet(Roll_Output_Axis2);

				Roll_Output_Axis2 = Roll_Filters_Axis2.Smoothing(Roll_Output_Axis2);
				
				_OutputRoll_Axis2 = Roll_Output_Axis2;
				
				System.Threading.Thread.Sleep(1);
			}
		}

		
		private void Start_OutputRoll_Axis3()
		{			
					Roll_Filters_Axis3 = new Cls_Filters();
			if (MyForm._AxisAssignments._Axis3DOF1 == "Roll")
			{
					Roll_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis3 =  MyForm._AxisAssignments._Axis3_DOF1_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF2 == "Roll")
			{
					Roll_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis3 =  MyForm._AxisAssignments._Axis3_DOF2_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis3DOF3 == "Roll")
			{
					Roll_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis3 =  MyForm._AxisAssignments._Axis3_DOF3_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF3_Filter_TractionLoss;
			}
            else if (MyForm._AxisAssignments._Axis3DOF4 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF5 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis3DOF6 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis3 = MyForm._AxisAssignments._Axis3_DOF6_Filter_TractionLoss;
            }

            if (Roll_Filter_WashoutGain_Axis3 != 0)
            {
                Roll_Filters_Axis3.StartWashout(Roll_Filter_WashoutGain_Axis3, Roll_Filter_WashoutReturn_Axis3);
            }
            else if (Roll_Filter_TractionLoss_Axis3 != 0)
            {
                Roll_Filters_Axis3.StartWashout_TractionLoss(Roll_Filter_TractionLoss_Axis3);
            }

            if (Roll_Filter_Smoothing_Axis3 != 0)
            {
                Roll_Filters_Axis3.Smoothing_Start(Roll_Filter_Smoothing_Axis3);
            }

            Output_Calulations_Running = true;
            System.Threading.Thread OutputThread;
            OutputThread = new System.Threading.Thread(OutputRoll_Axis3);
            OutputThread.IsBackground = true;
            OutputThread.Start();
        }
		
		private void OutputRoll_Axis3()
		{
			while (Output_Calulations_Running)
			{
				Roll_Output_Axis3 = _Roll_Input;

                Roll_Output_Axis3 = Roll_Filters_Axis3.DeadZone(Roll_Output_Axis3, Roll_Filter_DeadZone_Axis3);
                
                Roll_Output_Axis3 = Roll_Filters_Axis3.Washout_SetGet(Roll_Output_Axis3);
                Roll_Output_Axis3 = Roll_Filters_Axis3.WashoutTractionLoss_SetGet(Roll_Output_Axis3);

				Roll_Output_Axis3 = Roll_Filters_Axis3.Smoothing(Roll_Output_Axis3);
				
				_OutputRoll_Axis3 = Roll_Output_Axis3;
				
				System.Threading.Thread.Sleep(1);
			}
		}

		
		private void Start_OutputRoll_Axis4()
		{			
					Roll_Filters_Axis4 = new Cls_Filters();
			if (MyForm._AxisAssignments._Axis4DOF1 == "Roll")
			{
					Roll_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis4 =  MyForm._AxisAssignments._Axis4_DOF1_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF1_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF2 == "Roll")
			{
					Roll_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis4 =  MyForm._AxisAssignments._Axis4_DOF2_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF2_Filter_TractionLoss;
			}
			else if (MyForm._AxisAssignments._Axis4DOF3 == "Roll")
			{
					Roll_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_DeadZone;
					Roll_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutGain;
					Roll_Filter_Smoothing_Axis4 =  MyForm._AxisAssignments._Axis4_DOF3_Filter_Smoothing;
					Roll_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF3_Filter_TractionLoss;
			}
            else if (MyForm._AxisAssignments._Axis4DOF4 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF4_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF5 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF5_Filter_TractionLoss;
            }
            else if (MyForm._AxisAssignments._Axis4DOF6 == "Roll")
            {
                    Roll_Filter_DeadZone_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_DeadZone;
                    Roll_Filter_WashoutGain_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutGain;
                    Roll_Filter_Smoothing_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_Smoothing;
                    Roll_Filter_WashoutReturn_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_WashoutReturn;
                    Roll_Filter_TractionLoss_Axis4 = MyForm._AxisAssignments._Axis4_DOF6_Filter_TractionLoss;
            }

            if (Roll_Filter_WashoutGain_Axis4 != 0)
            {
                Roll_Filters_Axis4.StartWashout(Roll_Filter_WashoutGain_Axis4, Roll_Filter_WashoutReturn_Axis4);
            }
            else if (Roll_Filter_TractionLoss_Axis4 != 0)
            {
                Roll_Filters_Axis4.StartWashout_TractionLoss(Roll_Filter_TractionLoss_Axis4);
            }

            if (Roll_Filter_Smoothing_Axis4 != 0)
            {
                Roll_Filters_Axis4.Smoothing_Start(Roll_Filter_Smoothing_Axis4);
            }

            Output_Calulations_Running = true;
            System.Threading.Thread OutputThread;
            OutputThread = new System.Threading.Thread(OutputRoll_Axis4);
            OutputThread.IsBackground = true;
            OutputThread.Start();
        }
		
		private void OutputRoll_Axis4()
		{
			while (Output_Calulations_Running)
			{
				Roll_Output_Axis4 = _Roll_Input;

                Roll_Output_Axis4 = Roll_Filters_Axis4.DeadZone(Roll_Output_Axis4, Roll_Filter_DeadZone_Axis4);
                
                Roll_Output_Axis4 = Roll_Filters_Axis4.Washout_SetGet(Roll_Output_Axis4);
                Roll_Output_Axis4 = Roll_Filters_Axis4.WashoutTractionLoss_SetGet(Roll_Output_Axis4);

				Roll_Output_Axis4 = Roll_Filters_Axis4.Smoothing(Roll_Output_Axis4);
				
				_OutputRoll_Axis4 = Roll_Output_Axis4;
				
				System.Threading.Thread.Sleep(1);
			}
		}
	}

}
