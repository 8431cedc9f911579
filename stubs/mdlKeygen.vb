Option Strict Off
Option Explicit On

' Stand-in for the licence key generator, which is not part of this code. It answers no key,
' so no stored registration key ever matches and the licence check always refuses.
Module mdlKeygen

    Public Function Generate(ByVal sSerialKey As String) As String
        Return ""
    End Function

End Module
