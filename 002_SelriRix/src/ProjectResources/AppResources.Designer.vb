Option Strict On
Option Explicit On


Imports SelriRix
Namespace Global.ProjectResources

    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
    Friend Module AppResources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SelriRix.dWpZ6Koa7LlAYuDUlI", GetType(AppResources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Icon ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_ClearCache() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ClearCache", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Einstellungen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Einstellungen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Gruppen_Bearbeiten() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Gruppen_Bearbeiten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Info", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property MultipageTiffSplitter_Logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MultipageTiffSplitter_Logo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Neuen_Gruppen_Namen_Eingeben() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Neuen_Gruppen_Namen_Eingeben", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Nummerierung() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Nummerierung", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Provider() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Provider", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Providerkonfiguration_Register() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Providerkonfiguration_Register", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Historie() As String
            Get
                Return ResourceManager.GetString("Logo32_Historie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Lizenzdaten() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Lizenzdaten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Zugriffsrechte() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Zugriffsrechte", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Mahnung() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Mahnung", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Papierkorb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Papierkorb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Papierkorb_geleert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Papierkorb_geleert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Rechnungsdaten() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Rechnungsdaten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo32_Veranlagung() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Veranlagung", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo48_Gruppen_Bearbeiten() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo48_Gruppen_Bearbeiten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property StartpageBackground_16by9_LowRes() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StartpageBackground_16by9_LowRes", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Velbenor_Banner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Velbenor_Banner", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_aufw() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_aufw", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Align_Center() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Align_Center", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Align_Left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Align_Left", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Align_Right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Align_Right", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_ArrowDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ArrowDown", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_ArrowUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ArrowUp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Back", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Bold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Bold", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Cells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Cells", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property Logo_Column() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Column", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
