' Maps one row of report-file data onto typed fields and moves it between those fields and SQL
' Server through five stored procedures (insert, update, delete, select one, select all). Each
' command method builds a SqlCommand from the fields and uses the connection, transaction
' provider, error code and row count inherited from clsDBInteractionBase. It opens the connection
' itself only when the base marks it as created locally; otherwise it joins the provider's pending
' transaction. It then reads the @iErrorCode output and turns any non-zero code into an exception.
' A typical sequence sets iAuswertungDateiNr, calls SelectOne to load the other fields, changes
' properties and calls Update.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System

Namespace DB
    Public Class clsAuswertungRptDatei
        Inherits clsDBInteractionBase


        Private m_daMutiert_am As SqlDateTime
        Private m_daErstellt_am As SqlDateTime
        ''' <summary>
        ''' Report file bytes; Insert and Update size the Image parameter from this value's length
        ''' each time they run.
        ''' </summary>
        Private m_blobReportfile As SqlBinary
        Private m_iMutierer As SqlInt32
        ''' <summary>
        ''' Row key and the only field whose parameter is declared non-nullable; its property setter
        ''' rejects Null.
        ''' </summary>
        Private m_iAuswertungDateiNr As SqlInt32
        Private m_sFilename As SqlString
        Private m_sReportname As SqlString


        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' Sends all seven fields as input parameters, so any field that was never set or was set
        ''' to Null reaches the procedure as NULL.
        ''' </summary>
        Public Overrides Function Insert() As Boolean
            Dim lsqlcmdCommand As New SqlCommand()
            lsqlcmdCommand.CommandText = "dbo.[pr_AuswertungRptDatei_Insert]"
            lsqlcmdCommand.CommandType = CommandType.StoredProcedure
            lsqlcmdCommand.Connection = m_scoMainConnection
            Try
                ' Arguments in order are size, direction, isNullable, precision 10, scale 0, no
                ' source column, Proposed row version and the value; the key is passed in by the
                ' caller rather than read back from the procedure.
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iAuswertungDateiNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iAuswertungDateiNr))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@sFilename", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sFilename))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@sReportname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sReportname))
                ' A Null blob has no length to read, so the parameter size stays 0; a 20480-byte
                ' file gives size 20480.
                Dim esb_blobReportfile As Integer = 0
                If Not m_blobReportfile.IsNull Then esb_blobReportfile = m_blobReportfile.Length
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@blobReportfile", SqlDbType.Image, esb_blobReportfile, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_blobReportfile))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))

                ' The procedure writes its result code into this parameter; the field value passed
                ' here is only the starting value.
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))
                ' A connection created here is opened and closed around this one call; a
                ' provider's connection is not opened here but is enlisted in its current
                ' transaction when one is pending, so this write commits or rolls back with the
                ' caller's other work.
                If (m_bMainConnectionIsCreatedLocal) Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then lsqlcmdCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                ' Stored in the inherited field for callers that want the row count; the method
                ' itself does not check it.
                m_iRowsAffected = lsqlcmdCommand.ExecuteNonQuery()
                ' The output value is only available after execution, so it must be read after
                ' ExecuteNonQuery.
                m_iErrorCode = New SqlInt32(CType(lsqlcmdCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                ' Any non-zero code, for example 1, throws; the Catch below wraps it, so callers
                ' see the generic message with this one as the InnerException.
                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then _
                Throw New Exception("Stored Procedure 'pr_AuswertungRptDatei_Insert' reported the ErrorCode: " + m_iErrorCode.ToString)

                ' Success is the only path that returns; every failure surfaces as an exception,
                ' never as False.
                Return True
            Catch exc As Exception
                Throw New Exception("clsAuswertungRptDatei::Insert::Error occured.", exc)
            Finally
                ' Runs on success and failure alike; only a locally created connection is closed,
                ' leaving a shared provider connection open for further calls.
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                lsqlcmdCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Sends the same seven parameters as Insert, so fields not loaded by SelectOne or set
        ''' through the properties beforehand are written as NULL.
        ''' </summary>
        Public Overrides Function Update() As Boolean
            Dim lsqlcmdCommand As New SqlCommand()
            lsqlcmdCommand.CommandText = "dbo.[pr_AuswertungRptDatei_Update]"
            lsqlcmdCommand.CommandType = CommandType.StoredProcedure
            lsqlcmdCommand.Connection = m_scoMainConnection
            Try

                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iAuswertungDateiNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iAuswertungDateiNr))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@sFilename", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sFilename))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@sReportname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sReportname))
                ' Same sizing rule as Insert: 0 for a Null blob, otherwise the byte count.
                Dim esb_blobReportfile As Integer = 0
                If Not m_blobReportfile.IsNull Then esb_blobReportfile = m_blobReportfile.Length
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@blobReportfile", SqlDbType.Image, esb_blobReportfile, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_blobReportfile))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))

                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))
                If (m_bMainConnectionIsCreatedLocal) Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then lsqlcmdCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                ' Rows affected is recorded but not checked, so an update that matches no row
                ' still returns True if the error code is 0.
                m_iRowsAffected = lsqlcmdCommand.ExecuteNonQuery()
                m_iErrorCode = New SqlInt32(CType(lsqlcmdCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then _
                Throw New Exception("Stored Procedure 'pr_AuswertungRptDatei_Update' reported the ErrorCode: " + m_iErrorCode.ToString)

                Return True
            Catch exc As Exception
                Throw New Exception("clsAuswertungRptDatei::Update::Error occured.", exc)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                lsqlcmdCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Needs only the key; the other fields are neither sent nor cleared after the delete.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            Dim lsqlcmdCommand As New SqlCommand()
            lsqlcmdCommand.CommandText = "dbo.[pr_AuswertungRptDatei_Delete]"
            lsqlcmdCommand.CommandType = CommandType.StoredProcedure
            lsqlcmdCommand.Connection = m_scoMainConnection
            Try

                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iAuswertungDateiNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iAuswertungDateiNr))

                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))
                If (m_bMainConnectionIsCreatedLocal) Then
                    m_scoMainConnection.Open()
                Else
                    ' Same rule as the other commands: only a provider connection joins the
                    ' pending transaction.
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then lsqlcmdCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                m_iRowsAffected = lsqlcmdCommand.ExecuteNonQuery()
                m_iErrorCode = New SqlInt32(CType(lsqlcmdCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then _
                Throw New Exception("Stored Procedure 'pr_AuswertungRptDatei_Delete' reported the ErrorCode: " + m_iErrorCode.ToString)

                Return True
            Catch exc As Exception
                Throw New Exception("clsAuswertungRptDatei::Delete::Error occured.", exc)
            Finally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                lsqlcmdCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Loads the row for the current key into a table and, when a row comes back, copies its
        ''' columns into the fields so a later Update sends them back unchanged.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable

            Dim lsqlcmdCommand As New SqlCommand()
            lsqlcmdCommand.CommandText = "dbo.[pr_AuswertungRptDatei_SelectOne]"
            lsqlcmdCommand.CommandType = CommandType.StoredProcedure
            Dim ldtbReturnTable As New DataTable("AuswertungRptDatei")
            ' The adapter holds this command object, so setting the connection and parameters
            ' afterwards still affects the Fill below.
            Dim lsqldadAdapter As New SqlDataAdapter(lsqlcmdCommand)
            lsqlcmdCommand.Connection = m_scoMainConnection

            Try
                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iAuswertungDateiNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iAuswertungDateiNr))

                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))
                If (m_bMainConnectionIsCreatedLocal) Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then lsqlcmdCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                ' Fill runs the procedure and reads all rows; the output parameter is read only
                ' afterwards, once the result set has been consumed.
                lsqldadAdapter.Fill(ldtbReturnTable)
                m_iErrorCode = New SqlInt32(CType(lsqlcmdCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then _
                Throw New Exception("Stored Procedure 'pr_AuswertungRptDatei_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString)
                ' An empty result leaves every field as it was and returns an empty table without
                ' raising an error, as long as the error code is 0.
                If (ldtbReturnTable.Rows.Count > 0) Then
                    m_iAuswertungDateiNr = CType(ldtbReturnTable.Rows(0)("AuswertungDateiNr"), Int32)
                    ' Each nullable column maps DBNull to the matching SqlTypes Null; a row with
                    ' Filename a.rpt and a DBNull Reportname sets m_sFilename to a.rpt and
                    ' m_sReportname to SqlString.Null.
                    If (ldtbReturnTable.Rows(0)("Filename") Is DBNull.Value) Then
                        m_sFilename = SqlString.Null
                    Else
                        m_sFilename = CType(ldtbReturnTable.Rows(0)("Filename"), String)
                    End If
                    If (ldtbReturnTable.Rows(0)("Reportname") Is DBNull.Value) Then
                        m_sReportname = SqlString.Null
                    Else
                        m_sReportname = CType(ldtbReturnTable.Rows(0)("Reportname"), String)
                    End If
                    If (ldtbReturnTable.Rows(0)("Reportfile") Is DBNull.Value) Then
                        m_blobReportfile = SqlBinary.Null
                    Else
                        ' The Byte array converts implicitly to SqlBinary when assigned to the
                        ' field.
                        m_blobReportfile = CType(ldtbReturnTable.Rows(0)("Reportfile"), Byte())
                    End If
                    If (ldtbReturnTable.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        m_daErstellt_am = CType(ldtbReturnTable.Rows(0)("Erstellt_am"), DateTime)
                    End If
                    If (ldtbReturnTable.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = CType(ldtbReturnTable.Rows(0)("Mutiert_am"), DateTime)
                    End If
                    If (ldtbReturnTable.Rows(0)("Mutierer") Is DBNull.Value) Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        m_iMutierer = CType(ldtbReturnTable.Rows(0)("Mutierer"), Int32)
                    End If
                End If
                ' The table is returned as well, so callers can use either it or the refreshed
                ' properties.
                Return ldtbReturnTable
            Catch exc As Exception
                Throw New Exception("clsAuswertungRptDatei::SelectOne::Error occured.", exc)
            Finally

                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                lsqlcmdCommand.Dispose()
                ' The adapter is disposed together with the command because both were created for
                ' this call only.
                lsqldadAdapter.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Takes no input parameters and does not touch the row fields; only m_iErrorCode changes,
        ''' and the full table is returned to the caller.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable

            Dim lsqlcmdCommand As New SqlCommand()
            lsqlcmdCommand.CommandText = "dbo.[pr_AuswertungRptDatei_SelectAll]"
            lsqlcmdCommand.CommandType = CommandType.StoredProcedure
            Dim ldtbReturnTable As New DataTable("AuswertungRptDatei")
            Dim lsqldadAdapter As New SqlDataAdapter(lsqlcmdCommand)
            lsqlcmdCommand.Connection = m_scoMainConnection

            Try

                lsqlcmdCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))
                If (m_bMainConnectionIsCreatedLocal) Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then lsqlcmdCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
                ' Fill fills the table with every row the procedure returns; the error code is
                ' checked only after all of them are read.
                lsqldadAdapter.Fill(ldtbReturnTable)
                m_iErrorCode = New SqlInt32(CType(lsqlcmdCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                If m_iErrorCode.Equals(New SqlInt32(0)) = False Then _
                Throw New Exception("Stored Procedure 'pr_AuswertungRptDatei_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString)
                Return ldtbReturnTable
            Catch exc As Exception
                Throw New Exception("clsAuswertungRptDatei::SelectAll::Error occured.", exc)
            Finally

                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                lsqlcmdCommand.Dispose()
                lsqldadAdapter.Dispose()
            End Try

        End Function


        ''' <summary>
        ''' Key of the row that SelectOne, Update and Delete act on.
        ''' </summary>
        Public Property iAuswertungDateiNr() As SqlInt32
            Get
                Return m_iAuswertungDateiNr
            End Get
            Set(ByVal Value As SqlInt32)
                ' Null is rejected here to match the non-nullable key parameter; the exception
                ' carries the property name as its parameter name.
                If Value.IsNull Then Throw New ArgumentOutOfRangeException("iAuswertungDateiNr", "iAuswertungDateiNr can't be NULL")
                m_iAuswertungDateiNr = Value
            End Set
        End Property

        ''' <summary>
        ''' Accepts Null, which Insert and Update send as a database NULL.
        ''' </summary>
        Public Property sFilename() As SqlString
            Get
                Return m_sFilename
            End Get
            Set(ByVal Value As SqlString)
                m_sFilename = Value
            End Set
        End Property


        Public Property sReportname() As SqlString
            Get
                Return m_sReportname
            End Get
            Set(ByVal Value As SqlString)
                m_sReportname = Value
            End Set
        End Property


        ''' <summary>
        ''' Setting Null makes the next Insert or Update send a zero-size NULL Image parameter.
        ''' </summary>
        Public Property blobReportfile() As SqlBinary
            Get
                Return m_blobReportfile
            End Get
            Set(ByVal Value As SqlBinary)
                m_blobReportfile = Value
            End Set
        End Property


        ''' <summary>
        ''' Not set automatically; Insert and Update send whatever value is held here, Null
        ''' included.
        ''' </summary>
        Public Property daErstellt_am() As SqlDateTime
            Get
                Return m_daErstellt_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daErstellt_am = Value
            End Set
        End Property


        Public Property daMutiert_am() As SqlDateTime
            Get
                Return m_daMutiert_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daMutiert_am = Value
            End Set
        End Property


        Public Property iMutierer() As SqlInt32
            Get
                Return m_iMutierer
            End Get
            Set(ByVal Value As SqlInt32)
                m_iMutierer = Value
            End Set
        End Property

    End Class
End Namespace
