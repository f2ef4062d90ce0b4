// Stand-in for the motion simulator's game engine, the host program that loads these plug-ins;
// the engine itself is not part of this project. It creates the project's classes and calls them
// as the engine would, and no more.
using System;
using System.Globalization;
using System.IO.MemoryMappedFiles;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using AxisAssignments_PluginAPI;
using Interface_PluginAPI;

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
            if (args.Length == 3 && args[0] == "settings" && args[1] == "memorymap")
            {
                IPlugin_Interface map = new MemoryMap_InterfacePlugin.InterfacePlugin();
                map.WhatInterface = int.Parse(args[2]);
                map.Initialize();
                ShowSettings((Control)map.GetSettingsWindow(), map.SavePreset, map.LoadPreset, map.ResetSettingsWindow);
                map.ShutDown();
                return 0;
            }
            Console.Error.WriteLine("usage: GameEngine.exe log START STOP | run N | settings axis N | settings memorymap N");
            return 1;
        }

        // The engine's settings window: the plug-in's panel with a preset name and the preset and
        // reset buttons.
        static void ShowSettings(Control panel, Action<string> savePreset, Action<string> loadPreset, Action reset)
        {
            var form = new Form { Text = "Settings", ClientSize = new System.Drawing.Size(Math.Max(panel.Width, 440), panel.Height + 40) };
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
        // (roll pitch heave yaw sway surge extra1 extra2 extra3, each -1..1). Axis assignment N
        // feeds the memory-map plug-in for interface N: 1 as the a values, 2 as the b values.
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
            IPlugin_Interface map = new MemoryMap_InterfacePlugin.InterfacePlugin();
            map.WhatInterface = number;
            map.Initialize();
            var mapSettings = (MemoryMap_InterfacePlugin.UserControl_Settings)map.GetSettingsWindow();
            bool mapStarted = map.GameStart();
            if (!mapStarted)
            {
                Console.WriteLine("The memory-map plug-in did not start: no settings file for interface " + number + ".");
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
                if (mapStarted)
                {
                    double[] a = number == 1 ? axes : new double[6];
                    double[] b = number == 2 ? axes : new double[6];
                    map.Game_SendValues(a[0], a[1], a[2], a[3], a[4], a[5], b[0], b[1], b[2], b[3], b[4], b[5]);
                    Console.WriteLine("frame: " + ReadFrame(mapSettings._InterfaceSettings._Name));
                }
            }
            axis.GameStop();
            axis.ShutDown();
            map.GameStop();
            map.ShutDown();
            return 0;
        }

        // What the motion controller reads: the shared-memory block's text up to "~E".
        static string ReadFrame(string name)
        {
            using (var block = MemoryMappedFile.OpenExisting(name))
            using (var view = block.CreateViewAccessor())
            {
                var bytes = new byte[view.Capacity];
                view.ReadArray(0, bytes, 0, bytes.Length);
                string text = Encoding.UTF8.GetString(bytes);
                int end = text.IndexOf("~E", StringComparison.Ordinal);
                return end < 0 ? text : text.Substring(0, end + 2);
            }
        }
    }
}
