' Stand-in for AutoUpdaterDotNET (not served by a registry): the members the add-in sets and
' Start, which makes no network call and offers no update.
Namespace AutoUpdaterDotNET

    Public Class AutoUpdater

        Public Shared Property LetUserSelectRemindLater As Boolean
        Public Shared Property OpenDownloadPage As Boolean
        Public Shared Property ManuellVersion As Version
        Public Shared Property AppCastURL As String

        Public Shared Sub Start()
            Diagnostics.Trace.WriteLine("AutoUpdater: version " & ManuellVersion.ToString() & ", no update check made")
        End Sub

    End Class

End Namespace
