Imports System.Configuration

''' <summary>
''' Programmweite Daten: Verbindung, Applikation, angemeldeter Mitarbeiter, Bildlisten und Caches.
''' Der Connection-String steht in der Konfigurationsdatei (app.config, Eintrag "AssetMgmt").
''' </summary>
Module Globals
    ''' <summary>
    ''' Read once when the module initializes; conn below is built from it, so the two fields must
    ''' stay in this order.
    ''' </summary>
    Public sConnectionString As String = ConfigurationManager.ConnectionStrings("AssetMgmt").ConnectionString
    Public conn As New DB.clsConnectionProvider With {.sConnectionString = sConnectionString}
    Public clsapplication As New DB.clsApplication
    Public clsmitarbeiter As New DB.clsMitarbeiter
    Public MyEventHanlder As New MyGenericEventHandler
    Public StatusImages As New ImageList
    Public GueltigImages As New ImageList
    Public treedata_for_search As New DataTable
    Public ToolTipDaten As New DataSet
    Public Set_ToolTips As Boolean = False
    Public Spaltendaten As New DataTable
    Public SecurityDaten As New DataSet
    ''' <summary>
    ''' The last write time of the running executable, as two-digit day, two-digit month and
    ''' four-digit year separated by dots.
    ''' </summary>
    Public Versionsdatum As String = IO.File.GetLastWriteTime(Application.ExecutablePath).ToString("dd.MM.yyyy")

    Public Function ApplicationPath() As String
        ' Trimming first and then appending leaves exactly one trailing separator, whether
        ' BaseDirectory ends with one or not.
        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
    End Function
End Module
