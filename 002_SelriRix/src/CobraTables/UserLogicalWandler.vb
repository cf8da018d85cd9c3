' Declares string-to-string methods for table and field names. Some take logical names and some
' take user-level names, and SplitterFeldUserLogical takes a combined table and field string.
' Every method is an independent instance function, so the class shares no state and its calls
' need no order.
Imports Cobra.Common.CobraMain.Container



Namespace CobraTables

Public Class UserLogicalWandler

    Public Function cobraFeldFullName2Caption(LogicalTablename As String, LogicalFieldName As String) As String
        Return Nothing
    End Function

    ''' <summary>
    ''' wandeln Cobra User level Feld in logical Feld
    ''' </summary>
    Public Function cobraFeldCaption2FullName(UserLevelTablename As String, UserLevelFieldName As String) As String
        Return Nothing
    End Function

    Public Function cobraTableCaption2FullName(ByVal UserlevelTablename As String) As String
        Return Nothing
    End Function

    Public Function cobraTableFullName2Caption(LogicalTablename As String) As String
        Return Nothing
    End Function

    Public Function SplitterFeldUserLogical(TableFieldStr As String) As String

        Return Nothing

    End Function
    Private Function SplitterTableFieldUserLogical() As String
        Return Nothing
    End Function

End Class
End Namespace
