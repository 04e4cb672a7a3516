Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports system.xml

Module Globals
    ''' <summary>
    ''' Also passed unchanged to clsAuswertung for its separately opened connection.
    ''' </summary>
    Public sConnectionString As String
    Public Spaltendaten As DataTable = New DataTable
    Public ConnectionFileName As String = ""
    Public SecurityDaten As DataSet = New DataSet
    Public conn As DB.clsConnectionProvider = New DB.clsConnectionProvider
    Public Mitarbeiternr As Integer
    Public TmpFilepath As String
End Module
