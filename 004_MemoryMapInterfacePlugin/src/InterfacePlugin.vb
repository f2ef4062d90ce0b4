' Publishes twelve motion-axis values to other processes through a named memory-mapped file, as a
' plugin behind IPlugin_Interface. GetSettingsWindow fills the byte-to-character table and loads
' or resets the settings form. Game_Start checks that the saved settings file exists, then
' GameStart opens the map and writes neutral values. Game_SendValues turns each incoming double
' into text with GetOutPut and writes "S~" plus twelve colon-separated values plus "~E" from
' offset 0. GameEnd writes neutral values again and disposes the map; GameStarted_ProperSettings
' keeps start and stop paired.
Imports Interface_PluginAPI
Imports System.IO.MemoryMappedFiles
Imports System.Text

Public Class InterfacePlugin
    Implements IPlugin_Interface

#Region "User Settings"

    ''' <summary>
    ''' Ends in a backslash, so callers append "Interface" plus the interface number straight onto
    ''' it.
    ''' </summary>
    Private _SavePath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\SimTools\GameEngine\"

    Private Const _PluginAuthorsName As String = "sampleauthor"
    ''' <summary>
    ''' _OutputBits holds a bit count as text, matched in GetOutPut against "7" through "32".
    ''' _OutputType selects "Binary", "Hex" or "Decimal".
    ''' </summary>
    Public Structure InterfaceAssignments
        Public _OutputBits As String
        Public _OutputType As String
        Public _Name As String
        Public _OutPutRateMS As Integer
    End Structure

#End Region

#Region "For Interface (Private)"

    ''' <summary>
    ''' Spaces are removed from this name when building the settings folder and file name, giving
    ''' "MemoryMap".
    ''' </summary>
    Public Const _InterfaceName As String = "Memory Map"
    Public Const _Requires_Restart As Boolean = False

    ''' <summary>
    ''' The six Enable_Interface properties return these constants unchanged.
    ''' </summary>
    Private Const _Enable_Interface1 As Boolean = True
    Private Const _Enable_Interface2 As Boolean = True
    Private Const _Enable_Interface3 As Boolean = True
    Private Const _Enable_Interface4 As Boolean = True
    Private Const _Enable_Interface5 As Boolean = True
    Private Const _Enable_Interface6 As Boolean = True

#End Region

#Region "Interface Variables"

    ''' <summary>
    ''' These are copied from the form's settings in GameStart, so settings changed later take
    ''' effect only at the next start.
    ''' </summary>
    Private OutputBits As String = ""
    Private OutputType As String = ""
    ''' <summary>
    ''' Created in GameStart and disposed in GameStop. SendMMF needs it, so values can be sent only
    ''' between those two calls.
    ''' </summary>
    Private Interface_MMF As System.IO.MemoryMappedFiles.MemoryMappedFile
    ''' <summary>
    ''' Holds the latest twelve formatted values, one per axis.
    ''' </summary>
    Private MyMMFData As MMFData = Nothing
    ''' <summary>
    ''' Filled by LoadAsciiCodes: index i holds the one-character string for byte value i. GetChr
    ''' and the Binary padding look characters up here.
    ''' </summary>
    Private AsciiCodes As New ArrayList

#End Region

#Region "Interface Structures"

    Private Structure MMFData
        Public _Axis1a As String
        Public _Axis2a As String
        Public _Axis3a As String
        Public _Axis4a As String
        Public _Axis5a As String
        Public _Axis6a As String
        Public _Axis1b As String
        Public _Axis2b As String
        Public _Axis3b As String
        Public _Axis4b As String
        Public _Axis5b As String
        Public _Axis6b As String
    End Structure

#End Region

#Region "Form Variables"

    ''' <summary>
    ''' Holds the settings, the interface number and the initialized flag that most members here
    ''' read or write.
    ''' </summary>
    Dim MyForm As New UserControl_Settings

    ''' <summary>
    ''' True from a start that passed the settings-file check until GameEnd. It is set before
    ''' GameStart runs, so it stays True even when GameStart returns False.
    ''' </summary>
    Private GameStarted_ProperSettings As Boolean = False

#End Region

#Region "Form Code"

    ''' <summary>
    ''' Called only from GetSettingsWindow, so Binary output relies on the settings window having
    ''' been requested first.
    ''' </summary>
    Private Sub StartUp()
        LoadAsciiCodes()
    End Sub

    Public Sub ShutDown() Implements IPlugin_Interface.ShutDown

    End Sub

    Public Sub Initialize()


    End Sub

    Public Function GameStart() As Boolean

        Try

            ' The map name comes from the form settings and the capacity is 24000 bytes. Another
            ' process that opens the same name sees the same memory.
            Interface_MMF = System.IO.MemoryMappedFiles.MemoryMappedFile.CreateOrOpen(MyForm._InterfaceSettings._Name, 24000)

            OutputBits = MyForm._InterfaceSettings._OutputBits
            OutputType = MyForm._InterfaceSettings._OutputType

            ' A zero input becomes each format's midpoint value, for example 127 for 8 bits, so
            ' the map starts in the neutral position.
            MyMMFData._Axis1a = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis2a = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis3a = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis4a = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis5a = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis6a = GetOutPut(0, OutputBits, OutputType)

            MyMMFData._Axis1b = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis2b = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis3b = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis4b = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis5b = GetOutPut(0, OutputBits, OutputType)
            MyMMFData._Axis6b = GetOutPut(0, OutputBits, OutputType)

            SendMMF(MyMMFData)

            System.Threading.Thread.Sleep(100)

            ' Any exception from opening the map or formatting lands in the Catch and gives False
            ' instead of propagating.
            Return True

        Catch ex As Exception


            Return False

        End Try


    End Function

    ''' <summary>
    ''' Uses the bit count and format captured at GameStart, and is not guarded by the started flag.
    ''' </summary>
    Public Sub Game_SendValues(ByVal Axis1a As Double, ByVal Axis2a As Double, ByVal Axis3a As Double, ByVal Axis4a As Double, ByVal Axis5a As Double, ByVal Axis6a As Double, ByVal Axis1b As Double, ByVal Axis2b As Double, ByVal Axis3b As Double, ByVal Axis4b As Double, ByVal Axis5b As Double, ByVal Axis6b As Double) Implements IPlugin_Interface.Game_SendValues

        MyMMFData._Axis1a = GetOutPut(Axis1a, OutputBits, OutputType)
        MyMMFData._Axis2a = GetOutPut(Axis2a, OutputBits, OutputType)
        MyMMFData._Axis3a = GetOutPut(Axis3a, OutputBits, OutputType)
        MyMMFData._Axis4a = GetOutPut(Axis4a, OutputBits, OutputType)
        MyMMFData._Axis5a = GetOutPut(Axis5a, OutputBits, OutputType)
        MyMMFData._Axis6a = GetOutPut(Axis6a, OutputBits, OutputType)

        MyMMFData._Axis1b = GetOutPut(Axis1b, OutputBits, OutputType)
        MyMMFData._Axis2b = GetOutPut(Axis2b, OutputBits, OutputType)
        MyMMFData._Axis3b = GetOutPut(Axis3b, OutputBits, OutputType)
        MyMMFData._Axis4b = GetOutPut(Axis4b, OutputBits, OutputType)
        MyMMFData._Axis5b = GetOutPut(Axis5b, OutputBits, OutputType)
        MyMMFData._Axis6b = GetOutPut(Axis6b, OutputBits, OutputType)

        SendMMF(MyMMFData)

    End Sub

    Public Sub GameStop()
        ' Sends the midpoint values before closing the map, so the last values a reader sees are
        ' neutral.
        MyMMFData._Axis1a = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis2a = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis3a = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis4a = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis5a = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis6a = GetOutPut(0, OutputBits, OutputType)

        MyMMFData._Axis1b = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis2b = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis3b = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis4b = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis5b = GetOutPut(0, OutputBits, OutputType)
        MyMMFData._Axis6b = GetOutPut(0, OutputBits, OutputType)

        SendMMF(MyMMFData)
        System.Threading.Thread.Sleep(100)
        ' After this, the named map stays alive only while another process still holds it open.
        Interface_MMF.Dispose()

    End Sub

#End Region

#Region "Other Sub"
    ''' <summary>
    ''' Encoding 1252 is a single-byte code page, so each byte 0 to 255 decodes to exactly one
    ''' character. This keeps list index and byte value in step.
    ''' </summary>
    Private Sub LoadAsciiCodes()
        AsciiCodes.Clear()
        Dim ascii As Encoding = Encoding.GetEncoding(1252)
        For i As Integer = 0 To 255
            AsciiCodes.Add((ascii.GetString(New Byte() {CByte(i)})))
        Next
    End Sub


    ''' <summary>
    ''' Builds the message from the MyMMFData field and writes it into a fresh view over the whole
    ''' map, disposed after each write.
    ''' </summary>
    Private Sub SendMMF(ByVal MyData As MMFData)

        ' Message.Length counts UTF-8 bytes. With Binary output this can exceed the character
        ' count, because 1252 characters above 127 take two or three UTF-8 bytes.
        Dim Message As Byte() = Text.Encoding.UTF8.GetBytes("S~" & MyMMFData._Axis1a & ":" & MyMMFData._Axis2a & ":" & MyMMFData._Axis3a & ":" & MyMMFData._Axis4a & ":" & MyMMFData._Axis5a & ":" & MyMMFData._Axis6a & ":" & MyMMFData._Axis1b & ":" & MyMMFData._Axis2b & ":" & MyMMFData._Axis3b & ":" & MyMMFData._Axis4b & ":" & MyMMFData._Axis5b & ":" & MyMMFData._Axis6b & "~E")
        Dim views As MemoryMappedViewAccessor = Interface_MMF.CreateViewAccessor()
        views.Write(0, CUShort(Message.Length))
        ' The message starts at offset 0 on every call. Bytes past its end keep whatever an
        ' earlier, longer message left, so the "~E" marker bounds the current one.
        views.WriteArray(0, Message, 0, Message.Length)
        views.Dispose()

    End Sub

    ''' <summary>
    ''' Maps an input in -1..1 onto 0..(2^n - 1) for n bits around the midpoint m = 2^(n-1) - 1,
    ''' then formats it. For 8 bits: 1.0 gives 128+127 = 255, 0.5 gives 64+127 = 191, and -1.0 gives
    ''' 127-127 = 0. A bit count that matches no case leaves Number at 0.
    ''' </summary>
    Private Function GetOutPut(ByVal InputPercent As Double, ByVal BitsNeeded As String, ByVal Type As String) As String
        Dim Number As Double = 0
        Dim Output As String = ""
        Select Case BitsNeeded
            ' Positive inputs scale by 2^(n-1) and negative inputs by m. For 7 bits, +1 reaches
            ' 127 and -1 reaches 0.
            Case "7"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 64) + 63)
                ElseIf InputPercent < 0 Then
                    Number = (63 - (InputPercent * -63))
                Else
                    Number = 63
                End If
            Case "8"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 128) + 127)
                ElseIf InputPercent < 0 Then
                    Number = (127 - (InputPercent * -127))
                Else
                    Number = 127
                End If
            Case "9"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 256) + 255)
                ElseIf InputPercent < 0 Then
                    Number = (255 - (InputPercent * -255))
                Else
                    Number = 255
                End If
            Case "10"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 512) + 511)
                ElseIf InputPercent < 0 Then
                    Number = (511 - (InputPercent * -511))
                Else
                    Number = 511
                End If
            Case "11"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 1024) + 1023)
                ElseIf InputPercent < 0 Then
                    Number = (1023 - (InputPercent * -1023))
                Else
                    Number = 1023
                End If
            Case "12"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 2048) + 2047)
                ElseIf InputPercent < 0 Then
                    Number = (2047 - (InputPercent * -2047))
                Else
                    Number = 2047
                End If
            Case "13"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 4096) + 4095)
                ElseIf InputPercent < 0 Then
                    Number = (4095 - (InputPercent * -4095))
                Else
                    Number = 4095
                End If
            Case "14"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 8192) + 8191)
                ElseIf InputPercent < 0 Then
                    Number = (8191 - (InputPercent * -8191))
                Else
                    Number = 8191
                End If
            Case "15"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 16384) + 16383)
                ElseIf InputPercent < 0 Then
                    Number = (16383 - (InputPercent * -16383))
                Else
                    Number = 16383
                End If
            Case "16"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 32768) + 32767)
                ElseIf InputPercent < 0 Then
                    Number = (32767 - (InputPercent * -32767))
                Else
                    Number = 32767
                End If
            Case "17"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 65536) + 65535)
                ElseIf InputPercent < 0 Then
                    Number = (65535 - (InputPercent * -65535))
                Else
                    Number = 65535
                End If
            Case "18"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 131072) + 131071)
                ElseIf InputPercent < 0 Then
                    Number = (131071 - (InputPercent * -131071))
                Else
                    Number = 131071
                End If
            Case "19"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 262144) + 262143)
                ElseIf InputPercent < 0 Then
                    Number = (262143 - (InputPercent * -262143))
                Else
                    Number = 262143
                End If
            Case "20"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 524288) + 524287)
                ElseIf InputPercent < 0 Then
                    Number = (524287 - (InputPercent * -524287))
                Else
                    Number = 524287
                End If
            Case "21"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 1048576) + 1048575)
                ElseIf InputPercent < 0 Then
                    Number = (1048575 - (InputPercent * -1048575))
                Else
                    Number = 1048575
                End If
            Case "22"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 2097152) + 2097151)
                ElseIf InputPercent < 0 Then
                    Number = (2097151 - (InputPercent * -2097151))
                Else
                    Number = 2097151
                End If
            Case "23"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 4194304) + 4194303)
                ElseIf InputPercent < 0 Then
                    Number = (4194303 - (InputPercent * -4194303))
                Else
                    Number = 4194303
                End If
            Case "24"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 8388608) + 8388607)
                ElseIf InputPercent < 0 Then
                    Number = (8388607 - (InputPercent * -8388607))
                Else
                    Number = 8388607
                End If
            Case "25"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 16777216) + 16777215)
                ElseIf InputPercent < 0 Then
                    Number = (16777215 - (InputPercent * -16777215))
                Else
                    Number = 16777215
                End If
            Case "26"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 33554432) + 33554431)
                ElseIf InputPercent < 0 Then
                    Number = (33554431 - (InputPercent * -33554431))
                Else
                    Number = 33554431
                End If
            Case "27"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 67108864) + 67108863)
                ElseIf InputPercent < 0 Then
                    Number = (67108863 - (InputPercent * -67108863))
                Else
                    Number = 67108863
                End If
            Case "28"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 134217728) + 134217727)
                ElseIf InputPercent < 0 Then
                    Number = (134217727 - (InputPercent * -134217727))
                Else
                    Number = 134217727
                End If
            Case "29"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 268435456) + 268435455)
                ElseIf InputPercent < 0 Then
                    Number = (268435455 - (InputPercent * -268435455))
                Else
                    Number = 268435455
                End If
            Case "30"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 536870912) + 536870911)
                ElseIf InputPercent < 0 Then
                    Number = (536870911 - (InputPercent * -536870911))
                Else
                    Number = 536870911
                End If
            Case "31"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 1073741824) + 1073741823)
                ElseIf InputPercent < 0 Then
                    Number = (1073741823 - (InputPercent * -1073741823))
                Else
                    Number = 1073741823
                End If
            Case "32"
                If InputPercent > 0 Then
                    Number = ((InputPercent * 2147483648) + 2147483647)
                ElseIf InputPercent < 0 Then
                    Number = (2147483647 - (InputPercent * -2147483647))
                Else
                    Number = 2147483647
                End If

        End Select
        ' Math.Round rounds halves to the even neighbour. For 8 bits, -0.5 gives 63.5, which
        ' becomes 64.
        Number = Math.Round(Number)
        Select Case Type
            Case "Binary"
                ' GetChr gives base-256 characters, most significant first, with no leading zero
                ' characters.
                Output = GetChr(Number)
                ' The padding brings the text up to the byte width of the bit count. For 16 bits a
                ' value of 100 becomes AsciiCodes(0) plus chr(100). For 32 bits the three checks
                ' run in turn and take one character to four.
                If CInt(BitsNeeded) > 8 Then
                    If Output.Length = 1 Then
                        Output = CStr(AsciiCodes.Item(0)) & Output
                    End If
                End If

                If CInt(BitsNeeded) > 16 Then
                    If Output.Length = 2 Then
                        Output = CStr(AsciiCodes.Item(0)) & Output
                    End If
                End If

                If CInt(BitsNeeded) > 24 Then
                    If Output.Length = 3 Then
                        Output = CStr(AsciiCodes.Item(0)) & Output
                    End If
                End If
            Case "Hex"
                ' Hex output is unpadded upper-case text, for example 191 gives "BF" and 15 gives
                ' "F", so its width varies.
                Output = GetHex(Number)
            Case "Decimal"

                ' The Double is converted implicitly to text, for example 191 becomes "191".
                Output = Number
        End Select

        Return Output
    End Function

    Private Function GetHex(ByVal HexCode As Double) As String
        Return Hex(HexCode)
    End Function


    ''' <summary>
    ''' Splits the number into base-256 digits for 2^24, 2^16 and 2^8, then the remainder, and maps
    ''' each digit through AsciiCodes. The top digit is clamped to 255.
    ''' </summary>
    Private Function GetChr(ByVal CharCode As Double) As String
        Dim Output As String = ""
        ' Only values above 16777215 need a fourth character.
        If CharCode > 16777215 Then
            Dim DevideNumber As Double = (CharCode / 16777216)
            If DevideNumber > 255 Then
                DevideNumber = 255
            End If
            Dim LineNumber As Double = Math.Truncate(DevideNumber)
            Try
                CharCode = CharCode - (LineNumber * 16777216)
            Catch ex As Exception
                CharCode = 0
            End Try

            Output = AsciiCodes.Item(LineNumber).ToString
        End If

        ' Once a higher digit has been emitted, Output is no longer empty. Every lower digit is
        ' then emitted too, so inner zero bytes are kept.
        If CharCode > 65535 Or Output <> "" Then
            Dim DevideNumber As Double = (CharCode / 65536)
            If DevideNumber > 255 Then
                DevideNumber = 255
            End If
            Dim LineNumber As Double = Math.Truncate(DevideNumber)
            Try
                CharCode = CharCode - (LineNumber * 65536)
            Catch ex As Exception
                CharCode = 0
            End Try
            ' Worked example, 70000: 70000/65536 truncates to 1, leaving 4464. Then 4464/256
            ' truncates to 17, leaving 112. The result is chr(1) chr(17) chr(112), and 1*65536 +
            ' 17*256 + 112 = 70000.
            Output = Output & AsciiCodes.Item(LineNumber).ToString
        End If

        If CharCode > 255 Or Output <> "" Then
            Dim DevideNumber As Double = (CharCode / 256)
            If DevideNumber > 255 Then
                DevideNumber = 255
            End If
            Dim LineNumber As Double = Math.Truncate(DevideNumber)
            Try
                CharCode = CharCode - (LineNumber * 256)
            Catch ex As Exception
                CharCode = 0
            End Try
            Output = Output & AsciiCodes.Item(LineNumber).ToString
        End If
        ' By now CharCode is the low byte and indexes the table directly.
        Output = Output & AsciiCodes.Item(CharCode).ToString
        Return Output
    End Function


#End Region

#Region "Other Properties"
    ''' <summary>
    ''' Implements the interface's Initialize. It runs the local Initialize and then sets the form
    ''' flag that Has_Initialized reports.
    ''' </summary>
    Public Sub MyInitialize() Implements IPlugin_Interface.Initialize
        Initialize()
        MyForm._HasInitialized = True

    End Sub


    Public Function Game_Start() As Boolean Implements IPlugin_Interface.GameStart
        ' For interface 1 the path checked is the save path plus
        ' "Interface1\MemoryMap\MemoryMap_InterfaceAssignments1.cfg". It is the same path
        ' GetSettingsWindow gives the form. A second call while started returns False without
        ' touching the map.
        If System.IO.File.Exists(_SavePath & "Interface" & MyForm._InterfaceNumber & "\" & _InterfaceName.Replace(" ", "") & "\" & _InterfaceName.Replace(" ", "") & "_InterfaceAssignments" & CStr(MyForm._InterfaceNumber) & ".cfg") And GameStarted_ProperSettings = False Then
            GameStarted_ProperSettings = True
            Return GameStart()
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Without a prior start the call does nothing, so GameStop and its Dispose run only once per
    ''' accepted start.
    ''' </summary>
    Public Sub GameEnd() Implements IPlugin_Interface.GameStop
        If GameStarted_ProperSettings Then
            GameStarted_ProperSettings = False
            GameStop()
            System.Threading.Thread.Sleep(100)
        End If
    End Sub

    ''' <summary>
    ''' Sets the number used in the settings path, so it must be set before GetSettingsWindow or
    ''' Game_Start.
    ''' </summary>
    Public WriteOnly Property WhatInterface() As Integer Implements IPlugin_Interface.WhatInterface
        Set(ByVal value As Integer)
            MyForm._InterfaceNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Fills the character table and points the form at this interface's settings file. It loads
    ''' the file when present and otherwise resets the form to defaults.
    ''' </summary>
    Public Function GetSettingsWindow() As Object Implements IPlugin_Interface.GetSettingsWindow
        Dim FilePath As String = _SavePath & "Interface" & MyForm._InterfaceNumber & "\" & _InterfaceName.Replace(" ", "") & "\" & _InterfaceName.Replace(" ", "") & "_InterfaceAssignments" & CStr(MyForm._InterfaceNumber) & ".cfg"
        StartUp()
        MyForm._SettingsFilePath = FilePath
        If System.IO.File.Exists(FilePath) Then
            MyForm.LoadSavedSettings(FilePath)
        Else
            ResetSettingsWindow()
        End If
        Return MyForm
    End Function

    ''' <summary>
    ''' Clears the form, reads its now-empty controls back into the settings, and then updates the
    ''' save button.
    ''' </summary>
    Public Sub ResetSettingsWindow() Implements IPlugin_Interface.ResetSettingsWindow
        MyForm.ClearSettingsWindow()
        MyForm.LoadStrutureFromForm()
        MyForm.CheckSaveButton()
    End Sub

    Public Sub SavePreset(ByVal Name As String) Implements IPlugin_Interface.SavePreset
        MyForm.SaveThisPreset(Name)
    End Sub

    Sub LoadPreset(ByVal ProName As String) Implements IPlugin_Interface.LoadPreset
        MyForm.Load_Preset(ProName)
    End Sub

    ReadOnly Property Enable_Interface1() As Boolean Implements IPlugin_Interface.Enable_Interface1
        Get
            Return _Enable_Interface1
        End Get
    End Property

    ReadOnly Property Enable_Interface2() As Boolean Implements IPlugin_Interface.Enable_Interface2
        Get
            Return _Enable_Interface2
        End Get
    End Property

    ReadOnly Property Enable_Interface3() As Boolean Implements IPlugin_Interface.Enable_Interface3
        Get
            Return _Enable_Interface3
        End Get
    End Property

    ReadOnly Property Enable_Interface4() As Boolean Implements IPlugin_Interface.Enable_Interface4
        Get
            Return _Enable_Interface4
        End Get
    End Property

    ReadOnly Property Enable_Interface5() As Boolean Implements IPlugin_Interface.Enable_Interface5
        Get
            Return _Enable_Interface5
        End Get
    End Property

    ReadOnly Property Enable_Interface6() As Boolean Implements IPlugin_Interface.Enable_Interface6
        Get
            Return _Enable_Interface6
        End Get
    End Property

    ReadOnly Property InterfaceName() As String Implements IPlugin_Interface.InterfaceName
        Get
            Return _InterfaceName
        End Get
    End Property

    ReadOnly Property PluginAuthorsName() As String Implements IPlugin_Interface.PluginAuthorsName
        Get
            Return _PluginAuthorsName
        End Get
    End Property

    ReadOnly Property Requires_Restart() As Boolean Implements IPlugin_Interface.Requires_Restart
        Get
            Return _Requires_Restart
        End Get
    End Property

    ReadOnly Property Has_Initialized() As Boolean Implements IPlugin_Interface.Has_Initialized
        Get
            Return MyForm._HasInitialized
        End Get
    End Property

    ''' <summary>
    ''' Not part of IPlugin_Interface. It exposes the rate in milliseconds stored in the form
    ''' settings.
    ''' </summary>
    ReadOnly Property OutputRate() As Integer
        Get
            Return MyForm._InterfaceSettings._OutPutRateMS
        End Get
    End Property


#End Region

End Class
