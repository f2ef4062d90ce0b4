Public Class SettingsPanelTests

    <Fact>
    Public Sub Saved_settings_show_in_a_new_plugin()
        Dim Name As String = InterfacePluginTests.SaveSettings(InterfacePluginTests.NewPlugin().GetSettingsWindow(), "12", "Hex")

        Dim Panel As Object = InterfacePluginTests.NewPlugin(False).GetSettingsWindow()
        Assert.Equal("12", InterfacePluginTests.Find(Of ComboBox)(Panel, "cmb_OutputBits").SelectedItem)
        Assert.Equal("Hex", InterfacePluginTests.Find(Of ComboBox)(Panel, "cmb_OutputType").SelectedItem)
        Assert.Equal(Name, InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text)
        Assert.Equal(5D, InterfacePluginTests.Find(Of NumericUpDown)(Panel, "num_OutPutRateMS").Value)
        Assert.Equal(Name, CType(Panel, UserControl_Settings)._InterfaceSettings._Name)
    End Sub

    <Fact>
    Public Sub Preset_saved_then_changed_loads_back()
        Dim Engine As IPlugin_Interface = InterfacePluginTests.NewPlugin()
        Dim Panel As Object = Engine.GetSettingsWindow()
        InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text = "Race"
        InterfacePluginTests.Find(Of ComboBox)(Panel, "cmb_OutputBits").SelectedItem = "10"
        Engine.SavePreset("Track")
        InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text = "Other"
        InterfacePluginTests.Find(Of ComboBox)(Panel, "cmb_OutputBits").SelectedItem = "20"

        Engine.LoadPreset("Track")
        Assert.Equal("Race", InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text)
        Assert.Equal("10", InterfacePluginTests.Find(Of ComboBox)(Panel, "cmb_OutputBits").SelectedItem)

        Engine.ResetSettingsWindow()
        Assert.Equal("", InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text)
        Assert.Equal("", CType(Panel, UserControl_Settings)._InterfaceSettings._Name)
    End Sub

    <Fact>
    Public Sub Save_is_disabled_while_the_name_is_empty()
        Dim Panel As Object = InterfacePluginTests.NewPlugin().GetSettingsWindow()
        Assert.False(InterfacePluginTests.Find(Of Button)(Panel, "btn_Save").Enabled)
        InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text = "Map"
        Assert.True(InterfacePluginTests.Find(Of Button)(Panel, "btn_Save").Enabled)
        InterfacePluginTests.Find(Of TextBox)(Panel, "txt_Name").Text = ""
        Assert.False(InterfacePluginTests.Find(Of Button)(Panel, "btn_Save").Enabled)
    End Sub

End Class
