Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''  Stark typisierte Ressourcenklasse zu Strings.resx
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Strings

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SelriRix.Strings", GetType(Strings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property FehlAddTabelleAuswahl2DataGridViewComboBoxCell() As String
            Get
                Return ResourceManager.GetString("FehlAddTabelleAuswahl2DataGridViewComboBoxCell", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FrmSchlagwortFeldwahl_Bedienhinweis_Label() As String
            Get
                Return ResourceManager.GetString("FrmSchlagwortFeldwahl_Bedienhinweis_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FrmSchlagwortFeldwahl_Hinweis_Label() As String
            Get
                Return ResourceManager.GetString("FrmSchlagwortFeldwahl_Hinweis_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FrmWizBerichtCobraSuche_DokFeldLesen_Text() As String
            Get
                Return ResourceManager.GetString("FrmWizBerichtCobraSuche_DokFeldLesen_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FrmWizBerichtCobraSuche_txtBezeichnung_Leave_Name() As String
            Get
                Return ResourceManager.GetString("FrmWizBerichtCobraSuche_txtBezeichnung_Leave_Name", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FrmWizBerichtCobraSuche_txtBezeichnung_Leave_bereits_vorhanden() As String
            Get
                Return ResourceManager.GetString("FrmWizBerichtCobraSuche_txtBezeichnung_Leave_bereits_vorhanden", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FrmZuordnungSchritt3AufbewahrungsMuster_Label2_Text() As String
            Get
                Return ResourceManager.GetString("FrmZuordnungSchritt3AufbewahrungsMuster_Label2_Text", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SCreateModulesFrmWizEinfach_Bibliothek_Label() As String
            Get
                Return ResourceManager.GetString("SCreateModulesFrmWizEinfach_Bibliothek_Label", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SchemaModulSelectionFrmFehler_Label3Text() As String
            Get
                Return ResourceManager.GetString("SchemaModulSelectionFrmFehler_Label3Text", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
