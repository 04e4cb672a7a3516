Imports System.Data.SqlClient

Namespace DB
    ''' <summary>
    ''' Die eine gemeinsame Verbindung (Globals.conn), die die Datenklassen über
    ''' cpMainConnectionProvider teilen. Keine Stelle beginnt eine Transaktion. Dieselbe Quelle wird in alle drei Projekte kompiliert.
    ''' </summary>
    Public Class clsConnectionProvider
        ''' <summary>
        ''' Created once with the provider and shared through scoDBConnection; every data class
        ''' given this provider runs its commands on this same object.
        ''' </summary>
        Private m_scoDBConnection As New SqlConnection
        ''' <summary>
        ''' Private and not assigned anywhere in this class, so it stays Nothing,
        ''' bIsTransactionPending returns False and stCurrentTransaction returns Nothing.
        ''' </summary>
        Private m_stCurrentTransaction As SqlTransaction

        Public WriteOnly Property sConnectionString() As String
            Set(ByVal value As String)
                m_scoDBConnection.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property scoDBConnection() As SqlConnection
            Get
                Return m_scoDBConnection
            End Get
        End Property

        Public ReadOnly Property bIsTransactionPending() As Boolean
            Get
                Return m_stCurrentTransaction IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property stCurrentTransaction() As SqlTransaction
            Get
                Return m_stCurrentTransaction
            End Get
        End Property

        Public Sub OpenConnection()
            ' Opening only when the connection is not already open lets callers call this
            ' repeatedly without the exception Open raises on an open connection.
            If m_scoDBConnection.State <> ConnectionState.Open Then m_scoDBConnection.Open()
        End Sub

        Public Function CloseConnection(ByVal bCommitPendingTransaction As Boolean) As Boolean
            ' Close is also allowed on a closed connection, so the method returns True whatever
            ' state it finds.
            m_scoDBConnection.Close()
            Return True
        End Function
    End Class
End Namespace
