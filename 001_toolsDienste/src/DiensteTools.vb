#Region "Dienste Tools"
''' <summary>
''' Hilfsfunktionen zum Prüfen, Auflisten, Starten und Stoppen von Windows-Diensten
''' </summary>
''' <history>
''' 2011-04-25 Created
''' </history>
Public Class DiensteTools
    ''' <summary>
    ''' ueberprueft das es den Dienst tatsächlich gibt. Der Test ueberprueft den eingetragenen
    ''' Dienstnamen
    ''' </summary>
    ''' <param name="DienstName">Name des Dienstes</param>
    ''' <returns>True, wenn der Dienst vorhanden ist</returns>
    ''' <remarks>Testet ob der Dienst vorhanden ist</remarks>
    Public Function DienstVorhanden(DienstName As String) As Boolean

        For Each dienst As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices()
            ' Compares against the service name only, not the display name, and ignores case; a
            ' Nothing argument throws here and is not caught in this method.
            If dienst.ServiceName.ToLower = DienstName.ToLower Then Return True
        Next
        ' Also the result when GetServices returns no services.
        Return False
    End Function

    Public Function ListeAllerDiensteServiceName() As List(Of String)

        Dim tempListe As New List(Of String)
        For Each dienst As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices()
            tempListe.Add(dienst.ServiceName)
        Next

        Return tempListe
    End Function

    Public Function ListeAllerDiensteDisplayName() As List(Of String)

        Dim tempListe As New List(Of String)
        For Each dienst As System.ServiceProcess.ServiceController In System.ServiceProcess.ServiceController.GetServices()
            ' These display names are not accepted by DienstVorhanden or DienstStartStop, which
            ' match service names.
            tempListe.Add(dienst.DisplayName)
        Next

        Return tempListe
    End Function

    ''' <summary>
    ''' Testet ob gebene Dienst Gestartet ist. Prüft den Servicenamen
    ''' </summary>
    ''' <param name="DienstName">Name des Dienstes</param>
    ''' <returns>Wenn der Dienst läuft</returns>
    ''' <remarks>Überprüfen ob der Dienst läuft OK</remarks>
    Public Function Dienstgestartet(DienstName As String) As Boolean
        Try
            ' An unknown name skips the block and the function returns the default False.
            If DienstVorhanden(DienstName) Then
                Using dienst As New System.ServiceProcess.ServiceController(DienstName)

                    '' get the status of the service
                    If dienst.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        Return True
                    Else
                        Return False
                    End If
                End Using
            End If
        Catch ex As Exception
            ' Any failure while reading the status is reported as not running.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Startet oder stoppt den Dienst. Setze StartService auf True für Start und False für stopp
    ''' </summary>
    ''' <param name="DienstName">Name des Dienstes</param>
    ''' <param name="StartService">True für Start, False für Stopp</param>
    ''' <returns>True oder False. True wenn alles gut ist. False wenn es ein Problem gibt. Kein Feedback wenn StartService True ist allerdings vorhandene Dienst läuft bereits. Oder wenn Stop und der Dienst ist bereits gestoppt.</returns>
    Public Function DienstStartStop(DienstName As String, StartService As Boolean) As Boolean
        ' Created outside the Try, so an exception from the constructor propagates instead of
        ' becoming False.
        Dim dienst As New ServiceProcess.ServiceController(DienstName)
        Try

            If DienstVorhanden(DienstName) Then
                If StartService = True Then
                    If dienst.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                        dienst.Start()
                        ' A service that does not report Running within the timeout ends in a
                        ' TimeoutException, which gives False below.
                        dienst.WaitForStatus(ServiceProcess.ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
                        Return True
                    End If
                Else
                    If dienst.Status = ServiceProcess.ServiceControllerStatus.Running Then
                        dienst.Stop()
                        dienst.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
                        Return True
                    End If
                End If
                ' Reached only when the service is already in the requested state; the function
                ' then ends without a Return and yields the default False, the same result as for
                ' a missing service.
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
            dienst.Close()
        End Try

    End Function



End Class
#End Region 'Dienste Tools
