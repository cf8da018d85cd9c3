''' <summary>
''' Beispiel.exe Port Ordner [ArchivBenutzer ArchivPasswort [Datei [Suche]]]: installs the host below
''' Ordner, loads the add-in and opens its settings window; then stores Datei in the configured document
''' field and fetches it again, and runs the saved search Suche for the address
''' </summary>
Module Programm

    Sub Main(args As String())
        If args.Length < 2 Then
            Console.WriteLine("Beispiel.exe Port Ordner [ArchivBenutzer ArchivPasswort [Datei [Suche]]]")
            Return
        End If
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim host As New Host(args(1), args(0), If(args.Length > 2, args(2), "archivar"), If(args.Length > 3, args(3), "geheim"))
        Dim initialisiert As Boolean
        Dim addin As SelriRix.InxAddin = host.AddinLaden(initialisiert)
        Console.WriteLine(addin.Caption & " " & addin.Name & ": Initialize = " & initialisiert)
        addin.ShowConfigDialog()
        If args.Length > 4 Then Console.WriteLine("Aus dem Archiv geholt: " & host.DokumentAblegenUndHolen(args(4)))
        If args.Length > 5 Then
            For Each treffer As String In host.SucheAusfuehren(args(5))
                Console.WriteLine("Treffer: " & treffer)
            Next
        End If
    End Sub

End Module
