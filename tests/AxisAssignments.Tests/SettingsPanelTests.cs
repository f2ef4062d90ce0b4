/*
 * Tests of the settings panel through the grid that the user edits. They find grid_Slots and
 * btn_Save by name, set cells directly, and check what a save, a preset or a reset leaves in the
 * grid and in _AxisAssignments. The first test saves with the button and reads the file back in a
 * second plug-in. That plug-in finds the file because NewPlugin's environment variable still
 * applies to the process.
 */
using System.Windows.Forms;
using AxisAssignments_PluginAPI;
using Generic2DStandard_AxisAssignmentsPlugin;
using Xunit;

namespace AxisAssignments.Tests
{
    public class SettingsPanelTests
    {
        private static DataGridView Grid(object panel)
        {
            // Find with true also searches nested controls, and the [0] index throws if the
            // designer's control name changes.
            return (DataGridView)((Control)panel).Controls.Find("grid_Slots", true)[0];
        }

        private static Button SaveButton(object panel)
        {
            return (Button)((Control)panel).Controls.Find("btn_Save", true)[0];
        }

        // Row of axis 2, slot 3: rows go axis by axis, six slots each.
        private const int Axis2Slot3 = 8;

        [Fact]
        public void Saved_slots_show_in_a_new_plugin_and_let_it_start()
        {
            IPlugin_AxisAssignments engine = PluginTests.NewPlugin();
            object panel = engine.GetSettingsWindow();
            DataGridViewRow row = Grid(panel).Rows[Axis2Slot3];
            row.Cells["DOF"].Value = "Pitch";
            row.Cells["DIR"].Value = true;
            row.Cells["PER"].Value = 50;
            row.Cells["Smoothing"].Value = 5;
            row.Cells["WashoutGain"].Value = 0.5;
            row.Cells["Boundary"].Value = 3000;
            row.Cells["DeadZone"].Value = 10;
            row.Cells["WashoutReturn"].Value = 20;
            row.Cells["TractionLoss"].Value = 30;
            // The DOF value set above enables Save through CellValueChanged and CheckSaveButton;
            // the click then writes to _SettingsFilePath.
            SaveButton(panel).PerformClick();

            // This plug-in is built without NewPlugin, so it keeps the same data folder and loads
            // the file just saved.
            IPlugin_AxisAssignments next = new AxisAssignmentsPlugin();
            next.WhatAxisAssignments = 1;
            next.StartUp();
            object nextPanel = next.GetSettingsWindow();
            DataGridViewRow shown = Grid(nextPanel).Rows[Axis2Slot3];
            Assert.Equal("Pitch", shown.Cells["DOF"].Value);
            Assert.Equal(true, shown.Cells["DIR"].Value);
            Assert.Equal(50, shown.Cells["PER"].Value);
            Assert.Equal(5, shown.Cells["Smoothing"].Value);
            Assert.Equal(0.5, shown.Cells["WashoutGain"].Value);
            Assert.Equal(3000, shown.Cells["Boundary"].Value);
            Assert.Equal(10, shown.Cells["DeadZone"].Value);
            Assert.Equal(20, shown.Cells["WashoutReturn"].Value);
            Assert.Equal(30, shown.Cells["TractionLoss"].Value);
            // Show_Settings turns a null field into an empty string, so an unset slot is expected
            // to read as "".
            Assert.Equal("", Grid(nextPanel).Rows[0].Cells["DOF"].Value);
            Assert.Equal("Pitch", ((UserControl_Settings)nextPanel)._AxisAssignments._Axis2DOF3);
            Assert.True(next.GameStart());
            next.GameStop();
        }

        [Fact]
        public void Preset_saved_then_changed_loads_back()
        {
            IPlugin_AxisAssignments engine = PluginTests.NewPlugin();
            object panel = engine.GetSettingsWindow();
            Grid(panel).Rows[0].Cells["DOF"].Value = "Heave";
            Grid(panel).Rows[0].Cells["PER"].Value = 80;
            // The changes made after this call are expected to be gone once the preset is loaded,
            // so the preset keeps the grid as it was when saved.
            engine.SavePreset("Race");
            Grid(panel).Rows[0].Cells["DOF"].Value = "Yaw";
            Grid(panel).Rows[0].Cells["PER"].Value = 10;

            engine.LoadPreset("Race");
            Assert.Equal("Heave", Grid(panel).Rows[0].Cells["DOF"].Value);
            Assert.Equal(80, Grid(panel).Rows[0].Cells["PER"].Value);

            engine.ResetSettingsWindow();
            Assert.Equal("", Grid(panel).Rows[0].Cells["DOF"].Value);
            // LoadStrutureFromForm writes "" for every empty string cell, so after a reset the
            // field is expected to be "" and not null.
            Assert.Equal("", ((UserControl_Settings)panel)._AxisAssignments._Axis1DOF1);
        }

        [Fact]
        public void Save_is_enabled_only_while_a_slot_has_a_force()
        {
            IPlugin_AxisAssignments engine = PluginTests.NewPlugin();
            object panel = engine.GetSettingsWindow();
            Assert.False(SaveButton(panel).Enabled);
            // Row 35 is the last one, axis 6, slot 6. Setting its DOF back to "" must disable Save
            // again, because CheckSaveButton treats an empty cell as having no force.
            Grid(panel).Rows[35].Cells["DOF"].Value = "Extra3";
            Assert.True(SaveButton(panel).Enabled);
            Grid(panel).Rows[35].Cells["DOF"].Value = "";
            Assert.False(SaveButton(panel).Enabled);
        }
    }
}
