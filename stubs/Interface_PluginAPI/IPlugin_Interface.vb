' Stand-in for the game engine's plug-in API for interface plug-ins (the engine is not part of this
' project): only the members that an interface plug-in implements for the engine.
Namespace Interface_PluginAPI
    Public Interface IPlugin_Interface
        Sub Initialize()
        Function GameStart() As Boolean
        Sub Game_SendValues(ByVal Axis1a As Double, ByVal Axis2a As Double, ByVal Axis3a As Double, ByVal Axis4a As Double, ByVal Axis5a As Double, ByVal Axis6a As Double, ByVal Axis1b As Double, ByVal Axis2b As Double, ByVal Axis3b As Double, ByVal Axis4b As Double, ByVal Axis5b As Double, ByVal Axis6b As Double)
        Sub GameStop()
        Sub ShutDown()
        WriteOnly Property WhatInterface() As Integer
        Function GetSettingsWindow() As Object
        Sub ResetSettingsWindow()
        Sub SavePreset(ByVal Name As String)
        Sub LoadPreset(ByVal ProName As String)
        ReadOnly Property Enable_Interface1() As Boolean
        ReadOnly Property Enable_Interface2() As Boolean
        ReadOnly Property Enable_Interface3() As Boolean
        ReadOnly Property Enable_Interface4() As Boolean
        ReadOnly Property Enable_Interface5() As Boolean
        ReadOnly Property Enable_Interface6() As Boolean
        ReadOnly Property InterfaceName() As String
        ReadOnly Property PluginAuthorsName() As String
        ReadOnly Property Requires_Restart() As Boolean
        ReadOnly Property Has_Initialized() As Boolean
    End Interface
End Namespace
