Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' Basis der generierten Datenklassen: eine eigene Verbindung (Globals.sConnectionString),
    ''' bis ein clsConnectionProvider gesetzt wird; dann dessen Verbindung und Transaktion.
    ''' Dieselbe Quelle wird in alle drei Projekte kompiliert.
    ''' </summary>
    Public MustInherit Class clsDBInteractionBase
        Protected m_scoMainConnection As SqlConnection
        ''' <summary>
        ''' True while the object owns its connection: only then does Dispose dispose it, and only
        ''' then does the derived Execute open and close it around each call.
        ''' </summary>
        Protected m_bMainConnectionIsCreatedLocal As Boolean
        Protected m_cpMainConnectionProvider As clsConnectionProvider
        Protected m_iErrorCode As SqlInt32
        Protected m_iRowsAffected As Integer
        ''' <summary>
        ''' Field initializers run before the constructor body, so this copy of
        ''' Globals.sConnectionString is what the connection created in New is built with.
        ''' </summary>
        Private m_sConnectionString As String = Globals.sConnectionString

        Public Sub New()
            m_scoMainConnection = New SqlConnection(m_sConnectionString)
            m_bMainConnectionIsCreatedLocal = True
        End Sub

        Public MustOverride Function Insert() As Boolean
        Public MustOverride Function Update() As Boolean
        Public MustOverride Function Delete() As Boolean
        Public MustOverride Function SelectOne() As DataTable
        Public MustOverride Function SelectAll() As DataTable

        Public Sub Dispose()
            ' A provider's connection is shared by other objects, so it is left undisposed here.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Dispose()
        End Sub

        Public Property sConnectionString() As String
            Get
                Return m_sConnectionString
            End Get
            Set(ByVal value As String)
                m_sConnectionString = value
                ' This writes through to whatever connection the object uses, including the
                ' provider's shared one once cpMainConnectionProvider is set.
                m_scoMainConnection.ConnectionString = value
            End Set
        End Property

        Public Property cpMainConnectionProvider() As clsConnectionProvider
            Get
                Return m_cpMainConnectionProvider
            End Get
            Set(ByVal value As clsConnectionProvider)
                m_cpMainConnectionProvider = value
                ' From here on commands run on the provider's connection and the derived Execute
                ' calls neither Open nor Close on it; a Nothing value throws on this line.
                m_scoMainConnection = value.scoDBConnection
                m_bMainConnectionIsCreatedLocal = False
            End Set
        End Property
    End Class
End Namespace
