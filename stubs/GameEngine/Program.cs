// Stand-in for the motion simulator's game engine, the host program that loads these plug-ins;
// the engine itself is not part of this project. It creates the project's classes and calls them
// as the engine would, and no more.
using System;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using AxisAssignments_PluginAPI;

namespace GameEngine
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length == 3 && args[0] == "log")
            {
                Console.WriteLine(new Log.cls_Reports().DisplayLog(DateTime.Parse(args[1]), DateTime.Parse(args[2])));
                return 0;
            }
            if (args.Length == 2 && args[0] == "run")
            {
                return Run(int.Parse(args[1]));
            }
            if (args.Length == 3 && args[0] == "settings" && args[1] == "axis")
            {
                IPlugin_AxisAssignments axis = new Generic2DStandard_AxisAssignmentsPlugin.AxisAssignmentsPlugin();
                axis.WhatAxisAssignments = int.Parse(args[2]);
                axis.StartUp();
                ShowSettings((Control)axis.GetSettingsWindow(), axis.SavePreset, axis.LoadPreset, axis.ResetSettingsWindow);
                axis.ShutDown();
                return 0;
            }
            Console.Error.WriteLine("usage: GameEngine.exe log START STOP | run N | settings axis N");
            return 1;
        }

        // The engine's settings window: the plug-in's panel with a preset name and the preset and
        // reset buttons.
        static void ShowSettings(Control panel, Action<string> savePreset, Action<string> loadPreset, Action reset)
        {
            var form = new Form { Text = "Settings", ClientSize = new System.Drawing.Size(panel.Width, panel.Height + 40) };
            var bar = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true };
            var presetName = new TextBox { Width = 160 };
            var savePresetButton = new Button { Text = "Save preset", AutoSize = true };
            var loadPresetButton = new Button { Text = "Load preset", AutoSize = true };
            var resetButton = new Button { Text = "Reset", AutoSize = true };
            savePresetButton.Click += (s, e) => savePreset(presetName.Text);
            loadPresetButton.Click += (s, e) => loadPreset(presetName.Text);
            resetButton.Click += (s, e) => reset();
            bar.Controls.AddRange(new Control[] { presetName, savePresetButton, loadPresetButton, resetButton });
            panel.Dock = DockStyle.Fill;
            form.Controls.Add(panel);
            form.Controls.Add(bar);
            Application.Run(form);
        }

        // A game run: each line of standard input holds the nine forces
        // (roll pitch heave yaw sway surge extra1 extra2 extra3, each -1..1).
        static int Run(int number)
        {
            IPlugin_AxisAssignments axis = new Generic2DStandard_AxisAssignmentsPlugin.AxisAssignmentsPlugin();
            axis.WhatAxisAssignments = number;
            axis.StartUp();
            axis.GetSettingsWindow();
            if (!axis.GameStart())
            {
                Console.WriteLine("The axis-assignments plug-in did not start: no settings file for axis assignment " + number + ".");
                axis.ShutDown();
                return 1;
            }
            string line;
            while ((line = Console.ReadLine()) != null)
            {
                double[] f = Array.ConvertAll(line.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries), s => double.Parse(s, CultureInfo.InvariantCulture));
                axis.Roll_Input = f[0];
                axis.Pitch_Input = f[1];
                axis.Heave_Input = f[2];
                axis.Yaw_Input = f[3];
                axis.Sway_Input = f[4];
                axis.Surge_Input = f[5];
                axis.Extra1_Input = f[6];
                axis.Extra2_Input = f[7];
                axis.Extra3_Input = f[8];
                Thread.Sleep(50);
                double[] axes = { axis.Axis1Output, axis.Axis2Output, axis.Axis3Output, axis.Axis4Output, axis.Axis5Output, axis.Axis6Output };
                Console.WriteLine("axes: " + string.Join(" ", Array.ConvertAll(axes, v => v.ToString("0.0000", CultureInfo.InvariantCulture))));
            }
            axis.GameStop();
            axis.ShutDown();
            return 0;
        }
    }
}
