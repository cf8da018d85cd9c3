' Dialog that asks for a search type through two radio buttons, stores the choice in Berichtstyp
' when saving, then closes.
Imports tools, DrataNo
Public Class FrmWizStatistikOpener

    Public Property Berichtstyp As IniEnum.AwlInoxSearch


    Private Sub FrmWizStatistikOpener_Load(o As Object, s As EventArgs) Handles Me.Load
        CenterToParent()
        Icon = Global.ProjectResources.AppResources.Logo()
    End Sub

    Private Sub btSpeichern_Click(o As Object, s As EventArgs) Handles btSpeichern.Click
        ' If neither button is checked, Berichtstyp keeps its earlier value; if both are, the
        ' second check wins.
        If rbcobraDokumentSuche.Checked = True Then Berichtstyp = IniEnum.AwlInoxSearch.CobraFeldwerte
        If RbFreieDokumentSuche.Checked = True Then Berichtstyp = IniEnum.AwlInoxSearch.FreieEingabe
        Me.Close()
    End Sub
End Class
