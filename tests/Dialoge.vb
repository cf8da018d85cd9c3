<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs an action of the add-in and serves every window that opens meanwhile: the window is handed
''' to Bediener, or closed when there is none; the captions of all windows are returned
''' </summary>
Public Class Dialoge

    Private Shared Tiefe As Integer

    Public Shared Function Bedienen(Aktion As Action, Optional Bediener As Action(Of Form) = Nothing) As List(Of String)
        Dim gesehen As New List(Of String)
        Tiefe += 1
        Dim eigeneTiefe As Integer = Tiefe
        Dim fremd As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim bekannt As New HashSet(Of Form)(fremd)
        Dim uhr As New Timer With {.Interval = 100}
        AddHandler uhr.Tick, Sub()
                                 ' Only the innermost call serves windows
                                 If eigeneTiefe <> Tiefe Then Return
                                 For Each fenster As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                     If Not fenster.Visible Then Continue For
                                     Dim neu As Boolean = bekannt.Add(fenster)
                                     If neu Then gesehen.Add(fenster.Text)
                                     ' A window that did not close (it waits for a message of its own) is closed again later
                                     If Bediener Is Nothing Then
                                         If Not fremd.Contains(fenster) Then fenster.Close()
                                     ElseIf neu Then
                                         fenster.BeginInvoke(Bediener, fenster)
                                     End If
                                 Next
                             End Sub
        uhr.Start()
        Try
            Aktion()
        Finally
            uhr.Stop()
            Tiefe -= 1
        End Try
        Return gesehen
    End Function

    ''' <summary>
    ''' Loads the add-in as the host does and opens its settings window, which goes to Bediener; the
    ''' other windows are closed
    ''' </summary>
    Public Shared Function Einstellungsfenster(Host As Beispiel.Host, Bediener As Action(Of Form)) As List(Of String)
        Dim ok As Boolean
        Dim addin As SelriRix.InxAddin = Nothing
        Bedienen(Sub() addin = Host.AddinLaden(ok))
        Return Bedienen(Sub() addin.ShowConfigDialog(), Sub(f) If TypeOf f Is SelriRix.MainConfig Then Bediener(f) Else f.Close())
    End Function

    ''' <summary>
    ''' All controls of a window
    ''' </summary>
    Public Shared Function Alle(Fenster As Control) As IEnumerable(Of Control)
        Return Fenster.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Alle(c)))
    End Function

    ''' <summary>
    ''' A control of a window by its name
    ''' </summary>
    Public Shared Function Element(Of T As Control)(Fenster As Control, Name As String) As T
        Return CType(Fenster.Controls.Find(Name, True)(0), T)
    End Function

End Class
