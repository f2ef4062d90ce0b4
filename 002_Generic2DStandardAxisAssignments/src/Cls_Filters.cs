namespace Generic2DStandard_AxisAssignmentsPlugin
{
    /// <summary>
    /// The filter stages of one force on one axis. Each output thread calls them once a pass, in
    /// the order DeadZone, Washout_SetGet, WashoutTractionLoss_SetGet, Smoothing. A stage that was
    /// never started, or was stopped, returns its value unchanged. The integer settings use the
    /// scale of Boundry: setting * 0.0001.
    /// Dead zone:  out = 0 when |in| &lt;= DeadZone * 0.0001, else in.
    /// Washout:    out = (out + (in - lastIn) * Gain) * (1 - WashoutReturn * 0.0001), so a change
    ///             passes through, scaled by the gain, and a held input returns to 0.
    /// Traction-loss washout: the same with a gain of 1 and its one setting as the return.
    /// Smoothing:  out = out + (in - out) / (Smoothing + 1), so out moves toward in step by step.
    /// </summary>
    public class Cls_Filters
    {
        private bool _Washout_Running = false;
        private double _Washout_Gain = 0;
        private double _Washout_Return = 0;
        private double _Washout_LastInput = 0;
        private double _Washout_Output = 0;

        private bool _WashoutTractionLoss_Running = false;
        private double _WashoutTractionLoss_Return = 0;
        private double _WashoutTractionLoss_LastInput = 0;
        private double _WashoutTractionLoss_Output = 0;

        private bool _Smoothing_Running = false;
        private int _Smoothing_Value = 0;
        private double _Smoothing_Output = 0;

        public double DeadZone(double InputValue, int DeadZoneValue)
        {
            if (System.Math.Abs(InputValue) <= DeadZoneValue * 0.0001)
            {
                return 0;
            }
            return InputValue;
        }

        public void StartWashout(double gain, int washoutReturn)
        {
            _Washout_Gain = gain;
            _Washout_Return = washoutReturn * 0.0001;
            _Washout_LastInput = 0;
            _Washout_Output = 0;
            _Washout_Running = true;
        }

        public double Washout_SetGet(double InputValue)
        {
            if (!_Washout_Running)
            {
                return InputValue;
            }
            _Washout_Output = (_Washout_Output + (InputValue - _Washout_LastInput) * _Washout_Gain) * (1 - _Washout_Return);
            _Washout_LastInput = InputValue;
            return _Washout_Output;
        }

        public void StopWashout()
        {
            _Washout_Running = false;
        }

        public void StartWashout_TractionLoss(int TractionLoss)
        {
            _WashoutTractionLoss_Return = TractionLoss * 0.0001;
            _WashoutTractionLoss_LastInput = 0;
            _WashoutTractionLoss_Output = 0;
            _WashoutTractionLoss_Running = true;
        }

        public double WashoutTractionLoss_SetGet(double InputValue)
        {
            if (!_WashoutTractionLoss_Running)
            {
                return InputValue;
            }
            _WashoutTractionLoss_Output = (_WashoutTractionLoss_Output + (InputValue - _WashoutTractionLoss_LastInput)) * (1 - _WashoutTractionLoss_Return);
            _WashoutTractionLoss_LastInput = InputValue;
            return _WashoutTractionLoss_Output;
        }

        public void StopWashout_TractionLoss()
        {
            _WashoutTractionLoss_Running = false;
        }

        public void Smoothing_Start(int SmoothingValue)
        {
            _Smoothing_Value = SmoothingValue;
            _Smoothing_Output = 0;
            _Smoothing_Running = true;
        }

        public double Smoothing(double InputValue)
        {
            if (!_Smoothing_Running)
            {
                return InputValue;
            }
            _Smoothing_Output = _Smoothing_Output + (InputValue - _Smoothing_Output) / (_Smoothing_Value + 1);
            return _Smoothing_Output;
        }

        public void Smoothing_Stop()
        {
            _Smoothing_Running = false;
        }
    }
}
