// Stand-in for the game engine's plug-in API for axis-assignments plug-ins (the engine is not part
// of this project): only the members that the engine calls on such a plug-in.
namespace AxisAssignments_PluginAPI
{
    public interface IPlugin_AxisAssignments
    {
        string AxisAssignmentsName { get; }
        string PluginAuthorsName { get; }
        bool Enable_AxisAssignments1 { get; }
        bool Enable_AxisAssignments2 { get; }
        int WhatAxisAssignments { set; }

        void StartUp();
        void ShutDown();
        bool GameStart();
        void GameStop();
        object GetSettingsWindow();
        void ResetSettingsWindow();
        void SavePreset(string Name);
        void LoadPreset(string ProName);

        double Roll_Input { set; }
        double Pitch_Input { set; }
        double Heave_Input { set; }
        double Yaw_Input { set; }
        double Sway_Input { set; }
        double Surge_Input { set; }
        double Extra1_Input { set; }
        double Extra2_Input { set; }
        double Extra3_Input { set; }

        double Axis1Output { get; }
        double Axis2Output { get; }
        double Axis3Output { get; }
        double Axis4Output { get; }
        double Axis5Output { get; }
        double Axis6Output { get; }
    }
}
