''' <summary>
''' Kennbuchstaben der Lizenzen, mit denen die Einträge des Lizenzservers beginnen
''' </summary>
Public Module VelbenorProvider

    Public Const CONST_Connector As String = "I"
    Public Const CONST_Connector_Velbenor As String = "J"
    Public Const CONST_Connector_Abacus As String = "A"
    Public Const CONST_Connector_AbacusLlodyd As String = "L"
    Public Const CONST_Connector_AbacusGaldetra As String = "G"
    Public Const CONST_Connector_AbacusStock As String = "S"
    Public Const CONST_Connector_Allround As String = "R"

End Module
