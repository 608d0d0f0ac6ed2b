''' <summary>
''' Globals shared across the program. The connection strings and default vendor are set from
''' the settings file at start (mdlStartUp.LoadConfigurations) and by the settings windows.
''' </summary>
Public Module mdlDeclaration
    Public g_strConnectionString As String = ""
    Public g_strConnectionStringArticleSortie As String = ""
    Public g_strDefaultVendorID As String = ""
    Public g_Logging As clsLogging
    Public g_intDefaultGridRowHeight As Integer = 40
    ''' <summary>
    ''' The FTP component's licence key. No key is held here.
    ''' </summary>
    Public g_strChilkatLicense As String = ""
End Module
