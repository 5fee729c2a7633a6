' Stand-in for one member of Visual Basic's run-time library: Microsoft.VisualBasic.Information.IsNumeric.
' Mono's copy answers True for blank text ("" or spaces) in the Czech culture (cs-CZ), where the .NET
' Framework answers False, and CInt("") then throws. As a module of the program's root namespace it is
' found before the imported Microsoft.VisualBasic, so the program's own calls reach it unchanged: blank
' text is not numeric; everything else is answered by Microsoft.VisualBasic's own IsNumeric.
Module VisualBasicIsNumeric

    Public Function IsNumeric(ByVal Expression As Object) As Boolean
        If TypeOf Expression Is String AndAlso Trim(CStr(Expression)) = "" Then Return False
        Return Information.IsNumeric(Expression)
    End Function

End Module
