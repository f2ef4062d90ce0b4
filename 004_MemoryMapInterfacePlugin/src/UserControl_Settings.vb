''' <summary>
''' The settings panel that the engine shows for this plug-in: the output bits, the output type, the
''' shared-memory block's name and the output rate, saved as XML of InterfaceAssignments.
''' </summary>
Public Class UserControl_Settings

    Public _InterfaceSettings As InterfacePlugin.InterfaceAssignments
    Public _InterfaceNumber As Integer
    Public _HasInitialized As Boolean = False
    ''' <summary>
    ''' The settings file that Game_Start checks; the plug-in sets it in GetSettingsWindow.
    ''' </summary>
    Public _SettingsFilePath As String

    Public Sub New()
        InitializeComponent()
        For Bits As Integer = 7 To 32
            cmb_OutputBits.Items.Add(CStr(Bits))
        Next
        cmb_OutputType.Items.AddRange(New Object() {"Binary", "Hex", "Decimal"})
        CheckSaveButton()
    End Sub

    Private Sub Show_Settings()
        cmb_OutputBits.SelectedItem = _InterfaceSettings._OutputBits
        cmb_OutputType.SelectedItem = _InterfaceSettings._OutputType
        txt_Name.Text = _InterfaceSettings._Name
        num_OutPutRateMS.Value = _InterfaceSettings._OutPutRateMS
    End Sub

    ''' <summary>
    ''' Reads a settings file, XML of InterfaceAssignments, into _InterfaceSettings and the controls.
    ''' </summary>
    Public Sub LoadSavedSettings(ByVal FilePath As String)
        Using Reader As New StreamReader(FilePath)
            _InterfaceSettings = CType(New XmlSerializer(GetType(InterfacePlugin.InterfaceAssignments)).Deserialize(Reader), InterfacePlugin.InterfaceAssignments)
        End Using
        Show_Settings()
        CheckSaveButton()
    End Sub

    Public Sub ClearSettingsWindow()
        cmb_OutputBits.SelectedIndex = -1
        cmb_OutputType.SelectedIndex = -1
        txt_Name.Text = ""
        num_OutPutRateMS.Value = 0
    End Sub

    Public Sub LoadStrutureFromForm()
        _InterfaceSettings._OutputBits = cmb_OutputBits.Text
        _InterfaceSettings._OutputType = cmb_OutputType.Text
        _InterfaceSettings._Name = txt_Name.Text
        _InterfaceSettings._OutPutRateMS = CInt(num_OutPutRateMS.Value)
    End Sub

    ''' <summary>
    ''' Save is enabled only while the shared-memory block has a name.
    ''' </summary>
    Public Sub CheckSaveButton()
        btn_Save.Enabled = txt_Name.Text <> ""
    End Sub

    Private Sub Write_Settings(ByVal FilePath As String)
        LoadStrutureFromForm()
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        Using Writer As New StreamWriter(FilePath)
            Call New XmlSerializer(GetType(InterfacePlugin.InterfaceAssignments)).Serialize(Writer, _InterfaceSettings)
        End Using
    End Sub

    ''' <summary>
    ''' A preset is a file named after the preset beside the settings file.
    ''' </summary>
    Private Function Preset_FilePath(ByVal Name As String) As String
        Return Path.Combine(Path.GetDirectoryName(_SettingsFilePath), Name & ".cfg")
    End Function

    Public Sub SaveThisPreset(ByVal Name As String)
        Write_Settings(Preset_FilePath(Name))
    End Sub

    Public Sub Load_Preset(ByVal Name As String)
        If File.Exists(Preset_FilePath(Name)) Then
            LoadSavedSettings(Preset_FilePath(Name))
        End If
    End Sub

    Private Sub btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Save.Click
        Write_Settings(_SettingsFilePath)
    End Sub

    Private Sub txt_Name_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_Name.TextChanged
        CheckSaveButton()
    End Sub

End Class
