''' <summary>
''' Contract for a two-axis driver: open a named port with per-axis enable flags, set velocity and
''' acceleration, move absolutely, home, read center values, close.
''' </summary>
Public Interface MyInterface
    Function MoveAbs(ByVal axis As Integer, ByVal position As Integer) As Integer
    Function ClosePort() As Integer
    Sub Home1()
    Sub Home2()
    Function GetCenterValue(ByVal axis As Integer) As Integer
    Function OpenPort(ByVal port As String, ByVal AxisIsUsed1 As Boolean, ByVal AxisIsUsed2 As Boolean) As Integer
    Function WriteVelocity(ByVal axis As Integer, ByVal velocidad As Integer, ByVal aceleracion As Integer) As Integer
End Interface
