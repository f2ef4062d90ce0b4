/*
 * Integration tests that drive AxisAssignmentsPlugin through the engine interface. NewPlugin gives
 * each test an empty data folder, SaveSettings writes a settings file where the plug-in reads it,
 * and GetSettingsWindow is then called again before GameStart so that the plug-in picks up the
 * file. Outputs are read through WaitFor, which polls, because the tests expect them to follow an
 * input after some delay rather than at once. Parallel test runs are turned off for the assembly
 * because the tests set an environment variable that applies to the whole process.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Xml.Serialization;
using AxisAssignments_PluginAPI;
using Generic2DStandard_AxisAssignmentsPlugin;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace AxisAssignments.Tests
{
    public class PluginTests
    {
        // A plug-in for assignment 1 as the engine starts it, with LocalApplicationData in a new folder.
        internal static AxisAssignmentsPlugin NewPlugin()
        {
            // On Linux and macOS, .NET takes LocalApplicationData from XDG_DATA_HOME, so a new
            // GUID folder gives each plug-in an empty settings location. On Windows this variable
            // has no effect on that folder.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString()));
            var plugin = new AxisAssignmentsPlugin();
            IPlugin_AxisAssignments engine = plugin;
            engine.WhatAxisAssignments = 1;
            engine.StartUp();
            engine.GetSettingsWindow();
            return plugin;
        }

        private static void SaveSettings(AxisAssignmentsPlugin plugin, AxisAssignmentsPlugin.AxisAssignments settings)
        {
            // SettingsFilePath is a private instance method with no parameters, so reflection is
            // used to get the exact path the plug-in checks.
            string path = (string)typeof(AxisAssignmentsPlugin).GetMethod("SettingsFilePath", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(plugin, null);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            using (var writer = new StreamWriter(path))
            {
                new XmlSerializer(typeof(AxisAssignmentsPlugin.AxisAssignments)).Serialize(writer, settings);
            }
        }

        internal static void WaitFor(Func<double> output, double expected)
        {
            var watch = Stopwatch.StartNew();
            // Polls every 5 ms until the output is within 1e-6 of the expected value or 3 seconds
            // have passed; the final Assert then reports the last value on a timeout.
            while (Math.Abs(output() - expected) > 1e-6 && watch.ElapsedMilliseconds < 3000)
            {
                Thread.Sleep(5);
            }
            Assert.Equal(expected, output(), 6);
        }

        [Fact]
        public void Game_run_outputs_follow_the_inputs_and_starts_again_after_stop()
        {
            IPlugin_AxisAssignments engine = NewPlugin();
            // With no settings file yet, GameStart is expected to refuse.
            Assert.False(engine.GameStart());

            SaveSettings((AxisAssignmentsPlugin)engine, new AxisAssignmentsPlugin.AxisAssignments
            {
                _Axis1DOF1 = "Roll", _Axis1PER1 = 100,
                _Axis2DOF1 = "Pitch", _Axis2PER1 = 50, _Axis2DIR1 = true,
            });
            engine.GetSettingsWindow();
            Assert.True(engine.GameStart());
            // A second GameStart while a run is already going is expected to return false.
            Assert.False(engine.GameStart());
            engine.Roll_Input = 0.5;
            engine.Pitch_Input = 0.4;
            WaitFor(() => engine.Axis1Output, 0.5);
            // Pitch 0.4 at 50 percent gives 0.2, and DIR true is expected to invert it to -0.2.
            WaitFor(() => engine.Axis2Output, -0.2);
            engine.Roll_Input = -1;
            WaitFor(() => engine.Axis1Output, -1);
            // Axis 3 has no slots set, so it is expected to stay at 0.
            Assert.Equal(0, engine.Axis3Output);
            engine.GameStop();

            // After GameStop the same plug-in is expected to start again; pitch -1 at 50 percent,
            // inverted, gives 0.5.
            Assert.True(engine.GameStart());
            engine.Pitch_Input = -1;
            WaitFor(() => engine.Axis2Output, 0.5);
            engine.GameStop();
            engine.ShutDown();
        }

        [Fact]
        public void Axis_sums_its_slots_after_percent_direction_and_boundary()
        {
            IPlugin_AxisAssignments engine = NewPlugin();
            SaveSettings((AxisAssignmentsPlugin)engine, new AxisAssignmentsPlugin.AxisAssignments
            {
                _Axis1DOF1 = "Roll", _Axis1PER1 = 50, _Axis1_DOF1_Filter_Boundary = 3000,
                _Axis1DOF3 = "Extra3", _Axis1PER3 = 100, _Axis1DIR3 = true,
            });
            engine.GetSettingsWindow();
            Assert.True(engine.GameStart());
            engine.Roll_Input = 1;
            engine.Extra3_Input = 0.2;
            // Roll 1 at 50 percent would give 0.5, but the test expects the slot with Boundary
            // 3000 to contribute only 0.3; Extra3 0.2 inverted adds -0.2, for 0.1. Roll 0.4 gives
            // 0.2, under that limit, so the sum becomes 0.
            WaitFor(() => engine.Axis1Output, 0.3 - 0.2);
            engine.Roll_Input = 0.4;
            WaitFor(() => engine.Axis1Output, 0.2 - 0.2);
            engine.GameStop();
        }
    }
}
