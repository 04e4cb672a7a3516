' Maps one row of the AuswertungGruppe data to private SqlTypes fields and moves it to and from
' SQL Server through five stored procedures. Insert and Update send every field as a parameter.
' Delete and SelectOne send only the group number. SelectAll sends no key and returns a table of
' rows. Every method follows the same pattern: it uses the inherited connection, joins a pending
' transaction or opens a private connection, checks the @iErrorCode output, wraps any failure in a
' new Exception, and then cleans up. Callers set the properties before writing, or call SelectOne
' to load them from the database.
#Region "Option statements"

Option Explicit On
Option Strict On

#End Region

#Region "Imports statements"
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
#End Region


Namespace DB

''' <summary>
''' Entity class whose connection, transaction provider, error code and row count come from
''' clsDBInteractionBase, so every command runs on whatever connection the base has set up.
''' </summary>
Public Class clsAuswertungGruppe
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' Each field uses a SqlTypes type so a database NULL can be held as the type's Null value,
    ''' separate from false, zero or an empty string.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daMutiert_am As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_iParentid As SqlInt32
    Private m_iMutierer As SqlInt32
    ''' <summary>
    ''' Primary key. It is the only field that every procedure receives, and its parameter is
    ''' declared non-nullable in all four methods that send it.
    ''' </summary>
    Private m_iAuswertungGruppeNr As SqlInt32
    Private m_sBezeichnung As SqlString

    ''' <summary>
    ''' Relies entirely on the base constructor, so every data field starts as its SqlTypes default
    ''' until it is set or loaded by SelectOne.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Writes the current field values as a new row. The key is sent as an input, not read back, so
    ''' iAuswertungGruppeNr must be set before the call. Returns True only when the procedure
    ''' reports error code 0.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        ' Define the SqlCommand object.
        Dim cmd As SqlCommand = New SqlCommand()

        ' Only the procedure name is sent. The command is built fresh on each call and disposed in
        ' Finally, so no command state carries over between calls.
        cmd.CommandText = "dbo.[pr_AuswertungGruppe_Insert]"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = m_scoMainConnection
        Try
            ' Add Parameters to SPROC
            cmd.Parameters.Add(New SqlParameter("@iAuswertungGruppeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeNr))
            ' Size 50 matches the VarChar declaration. The nullable flag lets SqlString.Null reach
            ' the procedure as a database NULL.
            cmd.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmd.Parameters.Add(New SqlParameter("@iParentid", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentid))
            ' The procedure sets this output parameter; the value passed here is the error code
            ' left over from the previous call.
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Open the connection before executing the SPROC.
            If m_bMainConnectionIsCreatedLocal Then
                ' A connection created by this object is opened and closed around each call. A
                ' shared connection is not opened here, so it must already be open when the
                ' provider owns it.
                m_scoMainConnection.Open()
            Else
                ' With a shared connection, the command joins the provider's pending transaction.
                ' This lets several entity calls commit or roll back together. Without the
                ' transaction assignment, SqlClient rejects commands on a connection that has an
                ' open transaction.
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Execute the SPROC using ExecuteNonQuery method and store the RowsAffected.
            m_iRowsAffected = cmd.ExecuteNonQuery()

            ' Populate all Output parameters into the associated private variables.
            m_iErrorCode = New SqlInt32(CType(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' Check the Error sStord Procedure returned
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                ' This Throw is inside the Try, so the Catch below wraps it. For example, with
                ' error code 5 the caller gets "clsAuswertungGruppe::Insert::Error occured." whose
                ' InnerException message ends in "ErrorCode: 5".
                Throw New Exception("Stored Procedure 'pr_AuswertungGruppe_Insert' reported the ErrorCode: " _
                                    & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            ' Every failure, whether SQL, casting or a nonzero error code, reaches the caller as a
            ' plain Exception. The original exception is kept as InnerException.
            Throw New Exception("clsAuswertungGruppe::Insert::Error occured.", ex)
        Finally
            ' Close the connection, if it was created in the method call.
            If m_bMainConnectionIsCreatedLocal Then
                ' Closing happens only for a locally created connection, so a provider's shared
                ' connection and its transaction stay open for later calls.
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same flow as Insert, but against the Update procedure. The full set of fields is sent, so
    ''' any field not loaded or set is written as its current, possibly Null, value.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        ' Define the SqlCommand object.
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.CommandText = "dbo.[pr_AuswertungGruppe_Update]"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = m_scoMainConnection
        Try
            ' Add Parameters to SPROC
            cmd.Parameters.Add(New SqlParameter("@iAuswertungGruppeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeNr))
            cmd.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmd.Parameters.Add(New SqlParameter("@iParentid", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentid))
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Open the connection before executing the SPROC.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Execute the SPROC using ExecuteNonQuery method and store the RowsAffected.
            m_iRowsAffected = cmd.ExecuteNonQuery()

            ' Populate all Output parameters into the associated private variables.
            m_iErrorCode = New SqlInt32(CType(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' Check the Error sStord Procedure returned
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungGruppe_Update' reported the ErrorCode: " _
                                    & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsAuswertungGruppe::Update::Error occured.", ex)
        Finally
            ' Close the connection, if it was created in the method call.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Deletes the row identified only by the current iAuswertungGruppeNr. Other fields are neither
    ''' sent nor cleared.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        ' Define the SqlCommand object.
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.CommandText = "dbo.[pr_AuswertungGruppe_Delete]"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = m_scoMainConnection
        Try
            ' Add Parameters to SPROC
            cmd.Parameters.Add(New SqlParameter("@iAuswertungGruppeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeNr))
            ' m_iRowsAffected is stored after execution. A delete that matches no row still
            ' returns True unless the procedure sets a nonzero error code.
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Open the connection before executing the SPROC.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Execute the SPROC using ExecuteNonQuery method and store the RowsAffected.
            m_iRowsAffected = cmd.ExecuteNonQuery()

            ' Populate all Output parameters into the associated private variables.
            m_iErrorCode = New SqlInt32(CType(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' Check the Error sStord Procedure returned
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungGruppe_Delete' reported the ErrorCode: " _
                                    & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsAuswertungGruppe::Delete::Error occured.", ex)
        Finally
            ' Close the connection, if it was created in the method call.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads one row by key. The row is returned as a DataTable and also copied into the private
    ''' fields, so the properties reflect the database afterward.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        ' Define the SqlCommand object.
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.CommandText = "dbo.[pr_AuswertungGruppe_SelectOne]"
        cmd.CommandType = CommandType.StoredProcedure

        ' Create DataTable object and DataAdapter
        Dim dt As DataTable = New DataTable("AuswertungGruppe")
        ' The adapter runs cmd as its SelectCommand. The connection and parameters are attached to
        ' the same command object afterward, so the adapter sees them too.
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        cmd.Connection = m_scoMainConnection
        Try
            ' Add Parameters to SPROC
            cmd.Parameters.Add(New SqlParameter("@iAuswertungGruppeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeNr))
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Open the connection before executing the SPROC.
            If m_bMainConnectionIsCreatedLocal Then
                ' The output parameter is read after da.Fill; its value is available only after
                ' the result set has been read.
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Execute the SPROC and fill the DataTable.
            da.Fill(dt)

            ' Populate all Output parameters into the associated private variables.
            m_iErrorCode = New SqlInt32(CType(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' Check the Error Stored Procedure returned
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungGruppe_SelectOne' reported the ErrorCode: " _
                                    & m_iErrorCode.ToString())
            End If

            ' With no matching row, the table is returned empty and every field keeps its previous
            ' value. Callers must check the row count rather than the properties.
            If dt.Rows.Count > 0 Then
                ' The dt_AuswertungGruppe contains only 1 row as it's only a SelectOne
                m_iAuswertungGruppeNr = New SqlInt32(CType(dt.Rows(0)("AuswertungGruppeNr"), Integer))

                ' Each nullable column maps DBNull to the matching SqlTypes Null. The key column
                ' above has no such check, so a NULL key in the result would make the cast fail.
                If dt.Rows(0)("Bezeichnung") Is DBNull.Value Then
                    m_sBezeichnung = SqlString.Null
                Else
                    m_sBezeichnung = New SqlString(CType(dt.Rows(0)("Bezeichnung"), String))
                End If

                If dt.Rows(0)("Aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = New SqlBoolean(CType(dt.Rows(0)("Aktiv"), Boolean))
                End If

                If dt.Rows(0)("Erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    ' The SqlDateTime constructor throws for a Date outside the range it supports.
                    ' That error would surface through the Catch as a SelectOne failure.
                    m_daErstellt_am = New SqlDateTime(CType(dt.Rows(0)("Erstellt_am"), Date))
                End If

                If dt.Rows(0)("Mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CType(dt.Rows(0)("Mutiert_am"), Date))
                End If

                If dt.Rows(0)("Mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CType(dt.Rows(0)("Mutierer"), Integer))
                End If

                If dt.Rows(0)("Parentid") Is DBNull.Value Then
                    m_iParentid = SqlInt32.Null
                Else
                    m_iParentid = New SqlInt32(CType(dt.Rows(0)("Parentid"), Integer))
                End If

            End If
            ' The same table whose first row fed the fields is returned, so the returned data and
            ' the properties match after a successful call.
            Return dt
        Catch ex As Exception
            Throw New Exception("clsAuswertungGruppe::SelectOne::Error occured.", ex)
        Finally
            ' Close the connection, if it was created in the method call.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
            da.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows from the SelectAll procedure without touching any data field. The only
    ''' state it changes is the inherited error code.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        ' Define the SqlCommand object.
        Dim cmd As SqlCommand = New SqlCommand()

        cmd.CommandText = "dbo.[pr_AuswertungGruppe_SelectAll]"
        cmd.CommandType = CommandType.StoredProcedure

        ' Create DataTable object and DataAdapter
        Dim dt As DataTable = New DataTable("AuswertungGruppe")
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        cmd.Connection = m_scoMainConnection
        Try
            ' Only the error-code parameter is sent. Filtering, if any, is left entirely to the
            ' procedure.
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Open the connection before executing the SPROC.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Execute the SPROC and fill the DataTable.
            da.Fill(dt)

            ' Populate all Output parameters into the associated private variables.
            m_iErrorCode = New SqlInt32(CType(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))

            ' Check the Error Stored Procedure returned
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungGruppe_SelectAll' reported the ErrorCode: " _
                                    & m_iErrorCode.ToString())
            End If

            ' An empty result is returned as a table with no rows rather than Nothing.
            Return dt
        Catch ex As Exception
            Throw New Exception("clsAuswertungGruppe::SelectAll::Error occured.", ex)
        Finally
            ' Close the connection, if it was created in the method call.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
            da.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The key property is the only one that validates its input.
    ''' </summary>
    Public Property iAuswertungGruppeNr() As SqlInt32
        Get
            Return m_iAuswertungGruppeNr
        End Get
        Set(ByVal Value As SqlInt32)
            ' Rejecting Null here keeps the key usable by every procedure, since its parameter is
            ' declared non-nullable. Unlike the name suggests, this is not a range check.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iAuswertungGruppeNr", "iAuswertungGruppeNr can't be NULL")
            End If
            m_iAuswertungGruppeNr = Value
        End Set
    End Property
    Public Property sBezeichnung() As SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(ByVal Value As SqlString)
            m_sBezeichnung = Value
        End Set
    End Property
    Public Property bAktiv() As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property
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
    ''' <summary>
    ''' Parent link passed through as stored. Nothing here checks that the referenced group exists.
    ''' </summary>
    Public Property iParentid() As SqlInt32
        Get
            Return m_iParentid
        End Get
        Set(ByVal Value As SqlInt32)
            m_iParentid = Value
        End Set
    End Property
End Class
End Namespace
