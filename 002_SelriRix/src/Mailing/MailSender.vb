Imports System.Net.Mail

Namespace Mailing

    ''' <summary>
    ''' Fenster zum Versenden einer Datei als Anhang. Gesendet wird über SmtpClient mit den Einstellungen aus
    ''' der Anwendungskonfiguration (system.net/mailSettings).
    ''' </summary>
    Public Class MailSender

        ''' <summary>
        ''' This is the full path sent as the attachment. If it is never set, creating the
        ''' Attachment in btSenden_Click fails, and the error is logged and shown.
        ''' </summary>
        Private _Anhang As String

        ''' <summary>
        ''' The label shows only the file name, while the full path is kept for sending.
        ''' </summary>
        Public Sub DateiPfadfüerAnhang(Dateipfad As String)
            _Anhang = Dateipfad
            Me.lblAnhangDatei.Text = IO.Path.GetFileName(Dateipfad)
        End Sub

        Public Sub SetBetreffInput(Betreff As String)
            Me.txtBetreff.Text = Betreff
        End Sub

        ''' <summary>
        ''' Fenstertitel und Überschrift
        ''' </summary>
        Public Sub SetTitel(Titel As String, Ueberschrift As String)
            Me.Text = Titel
            Me.lblTitel.Text = Ueberschrift
        End Sub

        Private Sub btSenden_Click(sender As Object, e As EventArgs) Handles btSenden.Click
            Try
                Using nachricht As New MailMessage()
                    ' When no sender is entered, From stays unset and SmtpClient takes the sender
                    ' from mailSettings.
                    If txtVon.Text <> String.Empty Then nachricht.From = New MailAddress(txtVon.Text)
                    ' To.Add throws on an empty or malformed address, and the Catch below reports
                    ' it without closing.
                    nachricht.To.Add(txtAn.Text)
                    nachricht.Subject = txtBetreff.Text
                    nachricht.Body = txtNachricht.Text
                    nachricht.Attachments.Add(New Attachment(_Anhang))
                    Using client As New SmtpClient()
                        client.Send(nachricht)
                    End Using
                End Using
                ' OK is set only after Send succeeds, so a caller can tell a sent mail from a
                ' cancel.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Catch ex As Exception
                ' The log line is tab-separated: user, machine, window type, error. Logschreiben
                ' writes nothing until a log path is set.
                tools.log.Logschreiben(Environment.UserName & vbTab & Environment.MachineName & vbTab & Me.GetType.Name & vbTab & ex.Message)
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub btAbbrechen_Click(sender As Object, e As EventArgs) Handles btAbbrechen.Click
            ' Closing a modal dialog this way leaves DialogResult as Cancel.
            Me.Close()
        End Sub

    End Class

End Namespace
