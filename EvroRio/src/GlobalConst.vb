' Shared constants: the degree–radian factors used by the angle conversions, plus one integer
' code.
Namespace EvroRio
Public NotInheritable Class GlobalConst
    Public Const RADS As Double = 57.29577951308232
    Public Const DEGS As Double = 0.017453292519943295
    Public Const USEREXCEPTION As Integer = 40000
End Class
End Namespace
