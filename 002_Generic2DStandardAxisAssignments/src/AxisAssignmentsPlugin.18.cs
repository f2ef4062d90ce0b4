/*
 * Connects the plug-in to the host interface. The settings-file path built from _SavePath, the
 * assignment number and the name gates GameStart and also decides what the settings form loads.
 * Presets pass straight to the form, the nine inputs are write-only setters, and the six axis
 * totals are read-only getters. WhatAxisAssignments must be set before GetSettingsWindow or
 * GameStart, because both build the path from it.
 */
using System.IO;
using AxisAssignments_PluginAPI;

namespace Generic2DStandard_AxisAssignmentsPlugin
{
    public partial class AxisAssignmentsPlugin : IPlugin_AxisAssignments
    {
        #region "Other Properties"

        /// <summary>
        /// The saved settings file. For assignment 2 the path ends in
        /// "AxisAssignments2\Generic2DStandard\Generic2DStandard_AxisAssignments2.cfg".
        /// </summary>
        private string SettingsFilePath()
        {
            // _SavePath is joined with no separator, so it must already end in one. Spaces are
            // removed from the name, so "Generic 2D Standard" maps to the same folder as
            // "Generic2DStandard".
            return _SavePath + "AxisAssignments" + MyForm._AxisAssignmentNumber + "\\" + _AxisAssignmentsName.Replace(" ", "") + "\\" + _AxisAssignmentsName.Replace(" ", "") + "_AxisAssignments" + MyForm._AxisAssignmentNumber + ".cfg";
        }

        /// <summary>
        /// Starts only when the saved settings file exists and no run is active; later calls
        /// return false until the engine's GameStop clears the flag.
        /// </summary>
        bool IPlugin_AxisAssignments.GameStart()
        {
            // The file test runs on every call; when the file is missing, the flag is left as it
            // was and false is returned.
            if (File.Exists(SettingsFilePath()) && GameStarted_ProperSettings == false)
            {
                // The flag is set before the call, and the unqualified GameStart() names the
                // class's own method rather than this explicit interface member, so there is no
                // recursion.
                GameStarted_ProperSettings = true;
                GameStart();
                return true;
            }
            return false;
        }

        void IPlugin_AxisAssignments.GameStop()
        {
            if (GameStarted_ProperSettings)
            {
                GameStarted_ProperSettings = false;
                GameStop();
                // Blocks the caller a fixed 100 ms after GameStop returns; a call with no active
                // run returns at once.
                System.Threading.Thread.Sleep(100);
            }
        }

        public int WhatAxisAssignments
        {
            // Only stored; the new number takes effect the next time SettingsFilePath is built.
            set { MyForm._AxisAssignmentNumber = value; }
        }

        public object GetSettingsWindow()
        {
            string FilePath = SettingsFilePath();
            // The form receives the path before any load, so it holds the current assignment's
            // path even when no file exists yet.
            MyForm._SettingsFilePath = FilePath;
            if (File.Exists(FilePath))
            {
                MyForm.LoadSavedSettings(FilePath);
            }
            else
            {
                // With no saved file, the form goes through ResetSettingsWindow instead of keeping
                // whatever it last held.
                ResetSettingsWindow();
            }
            return MyForm;
        }

        public void ResetSettingsWindow()
        {
            MyForm.ClearSettingsWindow();
            MyForm.LoadStrutureFromForm();
            MyForm.CheckSaveButton();
        }

        public void SavePreset(string Name)
        {
            MyForm.SaveThisPreset(Name);
        }

        public void LoadPreset(string ProName)
        {
            MyForm.Load_Preset(ProName);
        }

        public bool Enable_AxisAssignments1
        {
            get { return _Enable_AxisAssignments1; }
        }

        public bool Enable_AxisAssignments2
        {
            get { return _Enable_AxisAssignments2; }
        }

        public string AxisAssignmentsName
        {
            get { return _AxisAssignmentsName; }
        }

        public string PluginAuthorsName
        {
            get { return _PluginAuthorsName; }
        }

        public double Roll_Input
        {
            // Only stored in _Roll_Input; nothing in these setters filters or bounds the value.
            set { _Roll_Input = value; }
        }

        public double Pitch_Input
        {
            set { _Pitch_Input = value; }
        }

        public double Heave_Input
        {
            set { _Heave_Input = value; }
        }

        public double Yaw_Input
        {
            set { _Yaw_Input = value; }
        }

        public double Sway_Input
        {
            set { _Sway_Input = value; }
        }

        public double Surge_Input
        {
            set { _Surge_Input = value; }
        }

        public double Extra1_Input
        {
            set { _Extra1_Input = value; }
        }

        public double Extra2_Input
        {
            set { _Extra2_Input = value; }
        }

        public double Extra3_Input
        {
            set { _Extra3_Input = value; }
        }

        public double Axis1Output
        {
            // Returns the last total written by Axis1_Calulations; before its first pass this is
            // the field's initial value.
            get { return _Axis1Output; }
        }

        public double Axis2Output
        {
            get { return _Axis2Output; }
        }

        public double Axis3Output
        {
            get { return _Axis3Output; }
        }

        public double Axis4Output
        {
            get { return _Axis4Output; }
        }

        public double Axis5Output
        {
            get { return _Axis5Output; }
        }

        public double Axis6Output
        {
            get { return _Axis6Output; }
        }

        #endregion
    }
}
