' Stand-in for the code's hidden string table: it returns the digits of the number asked for and
' decodes nothing, so keys built from it stay consistent.
Namespace Localization

    Public Class StringTable

        Public Shared Function CBoard(Nummer As Integer) As String
            Return CStr(Nummer)
        End Function

    End Class

End Namespace

' Stand-in for the code's hidden texts: it returns the digits of the number asked for.
Friend Module mydll

    Friend Function GetText(Nummer As Integer) As String
        Return CStr(Nummer)
    End Function

End Module
