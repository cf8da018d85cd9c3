Imports Cobra.Db
Namespace CobraTables

''<clsname>SplitterTableField</clsname>
Public Class SplitterTableField


    Public Sub New()
    End Sub
    ''<functionname>GetTableName</functionname>
    ''<summary>gibt den Tabellenname aus einem Dokfeld</summary>
    ''<returns>Tabellenname</returns>
    ''<param name=CobraDokfeldFullname>Dokfeld</param>
    Public Function GetTableName(CobraDokfeldFullname As String) As String

        ' Delegates to TabellenName, so a name without "@" gives Nothing instead of a table name.
        Return TabellenName(CobraDokfeldFullname)

    End Function

    ''<functionname>GetFieldName</functionname>
    ''<summary>gibt den feldname aus einem Dokfeld</summary>
    ''<returns>fieldname</returns>
    ''<param name=CobraDokfeldFullname>Dokfeld</param>
    Public Function GetFieldName(CobraDokfeldFullname As String) As String
        ' Delegates to FieldName, so input without "@" gives Nothing.
        Return FieldName(CobraDokfeldFullname)
    End Function


    Private Function TabellenName(cobraDokfeldFullname As String) As String
        ' The name is split only when it contains "@". A Nothing argument throws here, before any
        ' check.
        If cobraDokfeldFullname.Contains("@") Then
            Dim celement() As String = cobraDokfeldFullname.Split(New Char() {"."c})
            Return celement(0).ToString
        Else
            Return Nothing
        End If
    End Function
    Private Function FieldName(cobraDokfeldFullname As String) As String
        If cobraDokfeldFullname.Contains("@") Then
            Dim celement() As String = cobraDokfeldFullname.Split(New Char() {"."c})
            Return celement(1).ToString
        Else
            Return Nothing
        End If
    End Function
End Class


End Namespace
