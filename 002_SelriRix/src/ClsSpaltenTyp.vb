Public Class ClsSpaltenTyp

    ''' <summary>
    ''' Splits on '#', the Separator the wizards join the entries with: "a##b" gives three items, the middle one empty.
    ''' </summary>
    Public Function Stringzerlegen(SpaltenTypString As String) As String()
        Return SpaltenTypenTrennen(SpaltenTypString)
    End Function

    Private Function SpaltenTypenTrennen(SpaltenTypString As String) As String()
        Return SpaltenTypString.Split("#"c)
    End Function

End Class
