Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The archive server replacement hosted in-process on a free port of 127.0.0.1, with a data file
''' of users, archives and their document classes
''' </summary>
Public Class Archiv
    Implements IDisposable

    Public ReadOnly Ordner As New TestOrdner
    Public ReadOnly Port As Integer
    Private ReadOnly _Dienst As ArchivServer.ArchivDienst

    Public Sub New()
        ' The data file defines two users and two archives; in Ablage the class Rechnung lists
        ' Kennung, Kundennummer, Datum and Betrag, and the Alt archive has a class named Kennung,
        ' the same name the tests later choose as Rechnung's identifier.
        File.WriteAllLines(Ordner.Datei("archiv.ini"), {
            "[Benutzer]", "archivar=geheim", "leser=lesen",
            "[Archiv~Ablage]", "Rechnung=Kennung,Kundennummer,Datum,Betrag", "Brief=Kundennummer",
            "[Archiv~Alt]", "Kennung=Nummer", "Akte=Nummer"})
        ' Port 0 lets the system pick a free loopback port, which is read back and released again
        ' so that the archive service can bind it next.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        _Dienst = New ArchivServer.ArchivDienst(Ordner.Pfad)
        _Dienst.Starten(Port)
    End Sub

    ''' <summary>
    ''' The worker logs in as archivar, whose password in the data file is geheim; passing another
    ''' password gives a worker with wrong credentials.
    ''' </summary>
    Public Function Worker(Optional Passwort As String = "geheim") As DrataNo.DrataNo.InxWorker
        Dim w As New DrataNo.DrataNo.InxWorker("127.0.0.1", CStr(Port), "archivar", Passwort, Ordner.Datei("Logging"), "Tests")
        w.DllRootPfad = Ordner.Datei("Abruf")
        Return w
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The service is stopped before the folder holding its data file is removed.
        _Dienst.Beenden()
        Ordner.Dispose()
    End Sub

End Class
