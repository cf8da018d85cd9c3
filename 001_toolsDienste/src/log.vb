Imports System.IO

Namespace Global.tools

    ''' <summary>
    ''' Schreibt Protokollzeilen in eine Logdatei im festgelegten Verzeichnis
    ''' </summary>
    Public Module log

        Private sLogPfad As String = String.Empty

        ''' <summary>
        ''' Legt das Verzeichnis fest, in das Logschreiben schreibt
        ''' </summary>
        Public Sub LogPfadFestlegen(Logpfad As String)
            sLogPfad = Logpfad
        End Sub

        ''' <summary>
        ''' Hängt eine Zeile mit Zeitstempel an die Logdatei des Tages an. Ohne Logpfad oder bei einem Fehler wird nichts geschrieben.
        ''' </summary>
        Public Sub Logschreiben(Text As String)
            Try
                If String.IsNullOrEmpty(sLogPfad) Then Return
                tool.VerzeichnisAnlegen(sLogPfad)
                File.AppendAllText(Path.Combine(sLogPfad, Date.Now.ToString("yyyy-MM-dd") & ".log"), tool.Zeitstring(tool.eZeit.DatumUhrzeit) & vbTab & Text & vbCrLf)
            Catch ex As Exception
            End Try
        End Sub

    End Module

End Namespace
