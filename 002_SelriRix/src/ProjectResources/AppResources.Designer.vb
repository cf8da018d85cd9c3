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
        Friend ReadOnly Property ResourceIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ClearCache", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Einstellungen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Gruppen_Bearbeiten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap04() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Info", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap05() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MultipageTiffSplitter_Logo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap06() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Neuen_Gruppen_Namen_Eingeben", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap07() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Nummerierung", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap08() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Provider", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap09() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Providerkonfiguration_Register", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceText() As String
            Get
                Return ResourceManager.GetString("Logo32_Historie", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Lizenzdaten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Zugriffsrechte", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Mahnung", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Papierkorb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Papierkorb_geleert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Rechnungsdaten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo32_Veranlagung", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo48_Gruppen_Bearbeiten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StartpageBackground_16by9_LowRes", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Velbenor_Banner", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_aufw", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Align_Center", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Align_Left", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap23() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Align_Right", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ArrowDown", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ArrowUp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Back", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap27() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Bold", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap28() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Cells", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Sucht eine stark typisierte Ressource vom Typ System.Drawing.Bitmap ähnlich.
        '''</summary>
        Friend ReadOnly Property ResourceBitmap29() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Column", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
