Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' A mail server on 127.0.0.1:2525 (the port in App.config) that takes one mail and keeps its text
''' </summary>
Public Class Postfach

    Public Shared Function EineMailEmpfangen(Senden As Action) As String
        ' Starting the listener before Senden runs means the client's connection is not refused.
        Dim listener As New TcpListener(IPAddress.Loopback, 2525)
        listener.Start()
        Dim text As New Text.StringBuilder()
        ' One background task serves a single connection and ends when the client sends QUIT or
        ' closes the stream.
        Dim empfang = Threading.Tasks.Task.Run(Sub()
            Using client As TcpClient = listener.AcceptTcpClient(), strom As NetworkStream = client.GetStream()
                Dim leser As New IO.StreamReader(strom)
                Dim schreiber As New IO.StreamWriter(strom) With {.AutoFlush = True, .NewLine = vbCrLf}
                schreiber.WriteLine("220 Postfach")
                Dim daten As Boolean = False
                Do
                    Dim zeile As String = leser.ReadLine()
                    If zeile Is Nothing Then Exit Do
                    If daten Then
                        ' In data mode every line except a lone "." is kept as mail text; the "."
                        ' ends the data and is answered with 250.
                        If zeile = "." Then daten = False : schreiber.WriteLine("250 OK") Else text.AppendLine(zeile)
                    ElseIf zeile.StartsWith("DATA") Then
                        daten = True : schreiber.WriteLine("354 Weiter")
                    ElseIf zeile.StartsWith("QUIT") Then
                        schreiber.WriteLine("221 Ende") : Exit Do
                    Else
                        ' Every other command is answered 250, so the client's greeting, sender
                        ' and recipient steps all succeed.
                        schreiber.WriteLine("250 OK")
                    End If
                Loop
            End Using
        End Sub)
        Try
            Senden()
            ' Waits at most 10000 ms for the session to end; the text gathered by then is
            ' returned.
            empfang.Wait(10000)
        Finally
            ' Stopping in Finally frees port 2525 even when Senden throws.
            listener.Stop()
        End Try
        Return text.ToString()
    End Function

End Class
