' Maps one row of a document storage location table to typed SQL fields and moves it between those
' fields and the database through five stored procedures. Insert and Update send all ten fields,
' Delete and SelectOne send only the key, and SelectAll sends no input. Every call also reads back
' an @iErrorCode output and turns any nonzero code into an exception, which the method's Catch
' block then wraps. SelectOne also copies the first returned row back into the fields, so set
' iDokumentablageortNr before calling it and read the other properties after it. When
' m_bMainConnectionIsCreatedLocal is true each method opens and closes m_scoMainConnection itself;
' otherwise it leaves the connection as it is and enlists the command in the connection provider's
' pending transaction, if there is one.
Option Strict Off
Option Explicit On 

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
''' <summary>
''' Each CRUD method builds its own SqlCommand, so the only state shared between calls is the
''' private fields below and the members inherited from clsDBInteractionBase.
''' </summary>
Public Class clsDokumentAblageort
    Inherits clsDBInteractionBase


    ''' <summary>
    ''' The fields use SqlTypes rather than plain .NET types so that a column can hold NULL.
    ''' SelectOne stores the matching Null value when a column comes back as DBNull, and Insert and
    ''' Update pass these values straight into their parameters.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daMutiert_am As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iMandantNr As SqlInt32
    ''' <summary>
    ''' This is the key that Update, Delete and SelectOne send on their own. Its property setter
    ''' rejects Null, but SelectOne writes the field directly.
    ''' </summary>
    Private m_iDokumentablageortNr As SqlInt32
    Private m_iDokumentNr As SqlInt32
    Private m_iDokumentablagetypNr As SqlInt32
    Private m_sBeschreibung As SqlString
    Private m_sAblageort As SqlString

    Public Sub New()
        MyBase.New()
    End Sub

#Region "CRUD-Methods"

    ''' <summary>
    ''' Returns True only when the procedure reports error code 0. Every other outcome leaves by an
    ''' exception, so callers never see False from this method.
    ''' </summary>
    Public Overrides Function Insert() As Boolean

        Dim cmdToExecute As SqlCommand
        cmdToExecute = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_DokumentAblageort_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try

            ' The last constructor argument carries the value. The other arguments are name, type,
            ' size, direction, nullability, precision, scale, source column and row version, and
            ' the adapter mapping never uses those here. A Null SqlInt32 reaches the procedure as
            ' a database NULL.
            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentablageortNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentablageortNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentablagetypNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDokumentablagetypNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDokumentNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sAblageort", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sAblageort))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMandantNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantNr))
            ' Because the direction is Output, the current m_iErrorCode is not sent. The parameter
            ' only receives the code that the procedure sets.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) 'No value by calling Parameter

            'Use existing SQL-Connection or create a local one?
            If (m_bMainConnectionIsCreatedLocal = True) Then
                ' A connection created by this object is opened just for this call and closed
                ' again in Finally. A shared connection is expected to be open already.
                m_scoMainConnection.Open()
            Else
                'are we inside a Transaction? If yes, so assigin the transaction to the command we want to be executed
                If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                    ' ADO.NET refuses to run a command on a connection with a pending local
                    ' transaction unless the command carries that transaction. Without this
                    ' assignment, calls inside a caller's transaction would fail.
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The affected row count is stored for the caller but is not checked. An insert that
            ' touches zero rows still returns True if the error code is 0.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            ' The output value can be read only after ExecuteNonQuery has returned, so this line
            ' must stay after the execute.
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' Any nonzero code, for example 1, throws here with the code in the message. The Catch
            ' below then wraps that exception in the method-level exception as its inner
            ' exception.
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_DokumentAblageort_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True
        Catch objException As Exception
            'some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsDokumentAblageort::Insert::Error occured.", objException)
        Finally
            'Kill the SQLCommand object
            If (m_bMainConnectionIsCreatedLocal = True) Then
                ' Closing in Finally runs on both success and failure, so a locally created
                ' connection is never left open. A shared connection is not touched.
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Sends the same ten inputs and uses the same flow as Insert. Only the procedure name and the
    ''' error texts differ, so keep both parameter lists in step when adding a column.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        Dim cmdToExecute As SqlCommand
        cmdToExecute = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_DokumentAblageort_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try

            ' The key is sent together with every other field, so values that were never loaded or
            ' set are sent as they stand, including Null.
            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentablageortNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentablageortNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentablagetypNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDokumentablagetypNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDokumentNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sAblageort", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sAblageort))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMandantNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) 'No value by calling Parameter

            'Use existing SQL-Connection or create a local one?
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                'are we inside a Transaction? If yes, so assigin the transaction to the command we want to be executed
                If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Here too the row count is only recorded. Zero affected rows does not count as an
            ' error.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_DokumentAblageort_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True
        Catch objException As Exception
            'some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsDokumentAblageort::Update::Error occured.", objException)
        Finally
            'Kill the SQLCommand object
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Only the key and the error output are passed. None of the other fields are needed or
    ''' changed.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        Dim cmdToExecute As SqlCommand
        cmdToExecute = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_DokumentAblageort_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try

            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentablageortNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentablageortNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) 'No value by calling Parameter

            'Use existing SQL-Connection or create a local one?
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                'are we inside a Transaction? If yes, so assigin the transaction to the command we want to be executed
                If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Here too zero affected rows does not raise an exception.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_DokumentAblageort_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True
        Catch objException As Exception
            'some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsDokumentAblageort::Delete::Error occured.", objException)
        Finally
            'Kill the SQLCommand object
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Runs the single-row procedure for the current key, returns the raw result table and also
    ''' loads the first row into the fields. If the procedure reports an error, the fields are left
    ''' as they were.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        Dim cmdToExecute As SqlCommand
        cmdToExecute = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_DokumentAblageort_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' The table name is fixed, so callers that merge results into a DataSet get a table named
        ' DokumentAblageort.
        Dim ret As New DataTable("DokumentAblageort")
        ' The adapter is created before Try and disposed in Finally along with the command.
        Dim adap As New SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection
        Try

            cmdToExecute.Parameters.Add(New SqlParameter("@iDokumentablageortNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentablageortNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) 'No value by calling Parameter

            'Use existing SQL-Connection or create a local one?
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                'are we inside a Transaction? If yes, so assigin the transaction to the command we want to be executed
                If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill opens a closed connection itself and closes it afterwards. Here the connection
            ' is either opened above or supplied by the provider.
            adap.Fill(ret)

            ' Fill closes its data reader before returning, which is what makes the output
            ' parameter readable at this point.
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_DokumentAblageort_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' An empty result is not an error: the fields keep their previous values and the
            ' method still returns the empty table. Callers should check Rows.Count to detect that
            ' the key was not found.
            If ret.Rows.Count > 0 Then
                ' The key column is converted with CInt without a DBNull check, so a NULL key in
                ' the result would raise an exception.
                m_iDokumentablageortNr = CInt(ret.Rows(0).Item("DokumentablageortNr"))
                ' Each nullable column follows the same pattern: DBNull becomes the Null of the
                ' field's SqlType, and any other value is converted and widened into it. For
                ' example, a DBNull DokumentablagetypNr becomes SqlInt32.Null, and 7 becomes
                ' SqlInt32 7.
                If (ret.Rows(0).Item("DokumentablagetypNr") Is DBNull.Value) = True Then
                    m_iDokumentablagetypNr = SqlInt32.Null
                Else
                    m_iDokumentablagetypNr = CInt(ret.Rows(0).Item("DokumentablagetypNr"))
                End If
                If (ret.Rows(0).Item("DokumentNr") Is DBNull.Value) = True Then
                    m_iDokumentNr = SqlInt32.Null
                Else
                    m_iDokumentNr = CInt(ret.Rows(0).Item("DokumentNr"))
                End If
                If (ret.Rows(0).Item("Ablageort") Is DBNull.Value) = True Then
                    m_sAblageort = SqlString.Null
                Else
                    m_sAblageort = CStr(ret.Rows(0).Item("Ablageort"))
                End If
                If (ret.Rows(0).Item("Beschreibung") Is DBNull.Value) = True Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = CStr(ret.Rows(0).Item("Beschreibung"))
                End If
                ' The date columns use the same pattern. CDate converts the DateTime value, and
                ' the assignment turns it into a SqlDateTime.
                If (ret.Rows(0).Item("Erstellt_am") Is DBNull.Value) = True Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = CDate(ret.Rows(0).Item("Erstellt_am"))
                End If
                If (ret.Rows(0).Item("Mutiert_am") Is DBNull.Value) = True Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = CDate(ret.Rows(0).Item("Mutiert_am"))
                End If
                If (ret.Rows(0).Item("Mutierer") Is DBNull.Value) = True Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = CInt(ret.Rows(0).Item("Mutierer"))
                End If
                ' A bit value of 1 becomes SqlBoolean True and 0 becomes False, while DBNull gives
                ' SqlBoolean.Null.
                If (ret.Rows(0).Item("Aktiv") Is DBNull.Value) = True Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = CBool(ret.Rows(0).Item("Aktiv"))
                End If
                If (ret.Rows(0).Item("MandantNr") Is DBNull.Value) = True Then
                    m_iMandantNr = SqlInt32.Null
                Else
                    m_iMandantNr = CInt(ret.Rows(0).Item("MandantNr"))
                End If
            End If

            Return ret
        Catch objException As Exception
            'some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsDokumentAblageort::SelectOne::Error occured.", objException)
        Finally
            'Kill the SQLCommand object
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            ' The adapter is released here as well as the command, because it was created outside
            ' Try.
            adap.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Returns every row the procedure yields in a new table. Unlike SelectOne, it does not change
    ''' any of the fields.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        Dim cmdToExecute As SqlCommand
        cmdToExecute = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_DokumentAblageort_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        Dim ret As New DataTable("DokumentAblageort")
        Dim adap As New SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection
        Try

            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) 'No value by calling Parameter

            'Use existing SQL-Connection or create a local one?
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                'are we inside a Transaction? If yes, so assigin the transaction to the command we want to be executed
                If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' An empty result gives an empty table rather than an error.
            adap.Fill(ret)

            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_DokumentAblageort_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return ret
        Catch objException As Exception
            'some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsDokumentAblageort::SelectAll::Error occured.", objException)
        Finally
            'Kill the SQLCommand object
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adap.Dispose()
        End Try

    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' This is the only property that guards its value. Setting SqlInt32.Null throws
    ''' ArgumentOutOfRangeException, so the key sent by Update, Delete and SelectOne can't be
    ''' cleared through the property.
    ''' </summary>
    Public Property iDokumentablageortNr() As SqlInt32
        Get
            iDokumentablageortNr = m_iDokumentablageortNr
        End Get
        Set(ByVal Value As SqlInt32)
            If (Value.IsNull) Then
                Throw New ArgumentOutOfRangeException("iDokumentablageortNr", "iDokumentablageortNr can't be NULL")
            Else
                m_iDokumentablageortNr = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the rest of the properties below, this one passes values through unchecked. A Null
    ''' value is accepted and sent as NULL by Insert and Update.
    ''' </summary>
    Public Property iDokumentablagetypNr() As SqlInt32
        Get
            iDokumentablagetypNr = m_iDokumentablagetypNr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iDokumentablagetypNr = Value
        End Set
    End Property

    Public Property iDokumentNr() As SqlInt32
        Get
            iDokumentNr = m_iDokumentNr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iDokumentNr = Value
        End Set
    End Property

    ''' <summary>
    ''' Insert and Update declare this parameter as VarChar with size 255. Keep that limit in mind
    ''' when setting longer text.
    ''' </summary>
    Public Property sAblageort() As SqlString
        Get
            sAblageort = m_sAblageort
        End Get
        Set(ByVal Value As SqlString)
            m_sAblageort = Value
        End Set
    End Property

    Public Property sBeschreibung() As SqlString
        Get
            sBeschreibung = m_sBeschreibung
        End Get
        Set(ByVal Value As SqlString)
            m_sBeschreibung = Value
        End Set
    End Property

    ''' <summary>
    ''' This value is sent as given by Insert and Update. Nothing in this class fills it in
    ''' automatically.
    ''' </summary>
    Public Property daErstellt_am() As SqlDateTime
        Get
            daErstellt_am = m_daErstellt_am
        End Get
        Set(ByVal Value As SqlDateTime)
            m_daErstellt_am = Value
        End Set
    End Property

    Public Property daMutiert_am() As SqlDateTime
        Get
            daMutiert_am = m_daMutiert_am
        End Get
        Set(ByVal Value As SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property

    Public Property iMutierer() As SqlInt32
        Get
            iMutierer = m_iMutierer
        End Get
        Set(ByVal Value As SqlInt32)
            m_iMutierer = Value
        End Set
    End Property

    ''' <summary>
    ''' This value travels as a SQL bit, so only True, False or Null can be represented.
    ''' </summary>
    Public Property bAktiv() As SqlBoolean
        Get
            bAktiv = m_bAktiv
        End Get
        Set(ByVal Value As SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property

    ''' <summary>
    ''' Insert and Update send this value, but SelectOne and SelectAll do not filter by it.
    ''' </summary>
    Public Property iMandantNr() As SqlInt32
        Get
            iMandantNr = m_iMandantNr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iMandantNr = Value
        End Set
    End Property
#End Region

End Class
End Namespace
