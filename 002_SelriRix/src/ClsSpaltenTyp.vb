Public Class ClsSpaltenTyp

    ''' <summary>
    ''' Splits on '#', the Separator the wizards join the entries with: "a##b" gives three items, the middle one empty.
    ''' </summary>
    Public Function Stringzerlegen(SpaltenTypString As String) As String()
        Return CType(SpaltenTypenTrennen(SpaltenTypString), String())
    End Function

    Private Function SpaltenTypenTrennen(SpaltenTypString As String) As Object
        Dim SpaltenTypen As String()
        SpaltenTypen = SpaltenTypString.Split("#"c)
        Return SpaltenTypen
    End Function

End Class
