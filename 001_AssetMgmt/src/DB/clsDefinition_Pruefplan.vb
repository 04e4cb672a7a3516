' Maps one Definition_Pruefplan row to a business object and moves it to and from SQL Server
' through five stored procedures: insert, update, delete, select-one and select-all. Each method
' builds a SqlCommand on the connection held by clsDBInteractionBase, binds the private fields as
' parameters, runs the procedure and reads the @iErrorCode output back into m_iErrorCode. Insert
' writes the generated key into m_iDefinition_PruefplanNr, and SelectOne copies the first returned
' row into the fields. Update, Delete and SelectOne therefore need that key set first, through the
' property or by an earlier Insert or SelectOne. All five methods open, close and enlist the
' connection by the same base-class flags.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Namespace DB
    ''' <summary>
    ''' Fields use System.Data.SqlTypes so each column can hold SQL NULL. The base class supplies
    ''' the connection, the connection provider with its pending transaction, m_iErrorCode,
    ''' m_iRowsAffected and the overridable methods implemented below.
    ''' </summary>
    Public Class clsDefinition_Pruefplan
        Inherits clsDBInteractionBase

        ' Primary Key: iDefinition_PruefplanNr

        ' List of private members
        Private m_bAktiv As System.Data.SqlTypes.SqlBoolean
        ''' <summary>
        ''' SqlDateTime holds only values from 1753 through 9999, the same range as the DateTime
        ''' parameters the procedures receive, so out-of-range dates fail when the SqlDateTime is
        ''' built, not at the database.
        ''' </summary>
        Private m_daErstellt_am As System.Data.SqlTypes.SqlDateTime
        Private m_daGueltig_Bis As System.Data.SqlTypes.SqlDateTime
        Private m_daMutiert_am As System.Data.SqlTypes.SqlDateTime
        Private m_iMutierer As System.Data.SqlTypes.SqlInt32
        Private m_iDefinitionNr As System.Data.SqlTypes.SqlInt32
        Private m_iPruefplanNr As System.Data.SqlTypes.SqlInt32
        ''' <summary>
        ''' Primary key. Insert sets it from the procedure's output parameter and SelectOne sets it
        ''' from the returned row; otherwise the caller must set it before Update, Delete or
        ''' SelectOne.
        ''' </summary>
        Private m_iDefinition_PruefplanNr As System.Data.SqlTypes.SqlInt32


        ' List of public Properties 
        Public Property iDefinition_PruefplanNr() As System.Data.SqlTypes.SqlInt32
            Get
                Return m_iDefinition_PruefplanNr
            End Get
            Set(Value As System.Data.SqlTypes.SqlInt32)
                ' Only the key setter rejects SqlInt32.Null, and it throws at assignment, before
                ' any database call. Insert and SelectOne write the field directly and do not pass
                ' through this check.
                If Value.IsNull Then
                    Throw New ArgumentOutOfRangeException("iDefinition_PruefplanNr", "iDefinition_PruefplanNr can't be NULL")
                Else
                    m_iDefinition_PruefplanNr = Value
                End If
            End Set
        End Property
        ''' <summary>
        ''' The remaining setters store any value, Null included, without checks. A field that was
        ''' never set is also Null, since the default of each SqlType struct is Null, and it reaches
        ''' the procedures as a NULL parameter.
        ''' </summary>
        Public Property iDefinitionNr() As System.Data.SqlTypes.SqlInt32
            Get
                Return m_iDefinitionNr
            End Get
            Set(Value As System.Data.SqlTypes.SqlInt32)
                m_iDefinitionNr = Value
            End Set
        End Property
        Public Property iPruefplanNr() As System.Data.SqlTypes.SqlInt32
            Get
                Return m_iPruefplanNr
            End Get
            Set(Value As System.Data.SqlTypes.SqlInt32)
                m_iPruefplanNr = Value
            End Set
        End Property
        Public Property daGueltig_Bis() As System.Data.SqlTypes.SqlDateTime
            Get
                Return m_daGueltig_Bis
            End Get
            Set(Value As System.Data.SqlTypes.SqlDateTime)
                m_daGueltig_Bis = Value
            End Set
        End Property
        Public Property bAktiv() As System.Data.SqlTypes.SqlBoolean
            Get
                Return m_bAktiv
            End Get
            Set(Value As System.Data.SqlTypes.SqlBoolean)
                m_bAktiv = Value
            End Set
        End Property
        Public Property daErstellt_am() As System.Data.SqlTypes.SqlDateTime
            Get
                Return m_daErstellt_am
            End Get
            Set(Value As System.Data.SqlTypes.SqlDateTime)
                m_daErstellt_am = Value
            End Set
        End Property
        Public Property daMutiert_am() As System.Data.SqlTypes.SqlDateTime
            Get
                Return m_daMutiert_am
            End Get
            Set(Value As System.Data.SqlTypes.SqlDateTime)
                m_daMutiert_am = Value
            End Set
        End Property
        Public Property iMutierer() As System.Data.SqlTypes.SqlInt32
            Get
                Return m_iMutierer
            End Get
            Set(Value As System.Data.SqlTypes.SqlInt32)
                m_iMutierer = Value
            End Set
        End Property

        ' List of Methods
        ' Insert a Definition_Pruefplan
        Public Overrides Function Insert() As Boolean

            ' Create Instance of Command Object
            Dim oCmd As SqlCommand = New SqlCommand

            ' Mark the Command as a Stored Procedure
            oCmd.CommandText = "dbo.[pr_Definition_Pruefplan_Insert]"
            oCmd.CommandType = CommandType.StoredProcedure

            ' Use base class' connection object
            oCmd.Connection = m_scoMainConnection

            ' Everything that can fail runs inside this Try, including a non-zero error code.
            ' Every failure therefore reaches the caller as a new Exception, with the real cause
            ' in its InnerException.
            Try

                ' Add Parameters to SPROC
                Dim prmiDefinitionNr As New SqlParameter("@iDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDefinitionNr)
                oCmd.Parameters.Add(prmiDefinitionNr)
                Dim prmiPruefplanNr As New SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefplanNr)
                oCmd.Parameters.Add(prmiPruefplanNr)
                Dim prmdaGueltig_Bis As New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis)
                oCmd.Parameters.Add(prmdaGueltig_Bis)
                Dim prmbAktiv As New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv)
                oCmd.Parameters.Add(prmbAktiv)
                Dim prmdaErstellt_am As New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am)
                oCmd.Parameters.Add(prmdaErstellt_am)
                Dim prmdaMutiert_am As New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am)
                oCmd.Parameters.Add(prmdaMutiert_am)
                Dim prmiMutierer As New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer)
                oCmd.Parameters.Add(prmiMutierer)
                ' Direction Output means the procedure fills this parameter. The value read back
                ' after execution becomes the object's key.
                Dim prmiDefinition_PruefplanNr As New SqlParameter("@iDefinition_PruefplanNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_PruefplanNr)
                oCmd.Parameters.Add(prmiDefinition_PruefplanNr)

                ' Every procedure in this class reports its status through @iErrorCode. Zero means
                ' success, and any other value is turned into an exception further down.
                Dim prmiErrorCode As New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)
                oCmd.Parameters.Add(prmiErrorCode)

                ' Open the connection if not pending in a transaction
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Open() Else If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                ' Execute the command
                m_iRowsAffected = oCmd.ExecuteNonQuery()

                ' Get ReturnValues out of the parameters
                m_iDefinition_PruefplanNr = New System.Data.SqlTypes.SqlInt32(CInt(DirectCast(oCmd.Parameters("@iDefinition_PruefplanNr").Value, System.Data.SqlTypes.SqlInt32)))
                ' DirectCast requires the returned value to be a SqlInt32, and CInt on a null
                ' SqlInt32 throws. A procedure that leaves either output NULL therefore ends in
                ' the Catch.
                m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CInt(DirectCast(oCmd.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32)))


                ' Success means exactly 0. An error code of 3, for example, throws an Exception
                ' whose message ends "reported the ErrorCode: 3", which the Catch then wraps.
                ' Insert thus returns True or throws, and never returns False.
                If (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
                    Return True
                Else
                    Throw New System.Exception("Stored Procedure 'pr_Definition_Pruefplan_Insert' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
            Catch ex As System.Exception
                ' Catches database errors and the error-code exception alike and rethrows them
                ' with the class and method as the message. Callers find the procedure's error
                ' code or the SqlException in InnerException.
                Throw New System.Exception("clsDefinition_Pruefplan::Insert::Error occured.", ex)
            Finally
                ' Close the connection if we have created it locally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                ' Runs on success and on failure. Only a connection this object created is closed;
                ' a shared provider connection is left open for further calls in the same
                ' transaction.
                oCmd.Dispose()

            End Try

        End Function

        ' Update a Definition_Pruefplan
        Public Overrides Function Update() As Boolean

            ' Create Instance of Command Object
            Dim oCmd As SqlCommand = New SqlCommand

            ' Mark the Command as a Stored Procedure
            oCmd.CommandText = "dbo.[pr_Definition_Pruefplan_Update]"
            oCmd.CommandType = CommandType.StoredProcedure

            ' Use base class' connection object
            oCmd.Connection = m_scoMainConnection

            Try

                ' Add Parameters to SPROC
                Dim prmiDefinition_PruefplanNr As New SqlParameter("@iDefinition_PruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_PruefplanNr)
                oCmd.Parameters.Add(prmiDefinition_PruefplanNr)
                Dim prmiDefinitionNr As New SqlParameter("@iDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDefinitionNr)
                oCmd.Parameters.Add(prmiDefinitionNr)
                Dim prmiPruefplanNr As New SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefplanNr)
                oCmd.Parameters.Add(prmiPruefplanNr)
                Dim prmdaGueltig_Bis As New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis)
                oCmd.Parameters.Add(prmdaGueltig_Bis)
                Dim prmbAktiv As New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv)
                oCmd.Parameters.Add(prmbAktiv)
                Dim prmdaErstellt_am As New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am)
                oCmd.Parameters.Add(prmdaErstellt_am)
                Dim prmdaMutiert_am As New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am)
                oCmd.Parameters.Add(prmdaMutiert_am)
                Dim prmiMutierer As New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer)
                oCmd.Parameters.Add(prmiMutierer)

                ' The value bound here is only the starting value. The procedure's output replaces
                ' m_iErrorCode after execution.
                Dim prmiErrorCode As New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)
                oCmd.Parameters.Add(prmiErrorCode)

                ' Open the connection if not pending in a transaction
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Open() Else If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                ' Execute the command
                m_iRowsAffected = oCmd.ExecuteNonQuery()

                ' Get ReturnValues out of the parameters
                m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CInt(DirectCast(oCmd.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32)))


                ' Update likewise returns True or throws. m_iRowsAffected is stored but not
                ' examined, so an update that matches no row still returns True when the procedure
                ' reports 0.
                If (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
                    Return True
                Else
                    Throw New System.Exception("Stored Procedure 'pr_Definition_Pruefplan_Update' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
            Catch ex As System.Exception
                ' The same wrapping as in Insert; only the method name in the message differs.
                Throw New System.Exception("clsDefinition_Pruefplan::Update::Error occured.", ex)
            Finally
                ' Close the connection if we have created it locally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                ' Disposing the command releases its parameters. The fields keep the values that
                ' were sent.
                oCmd.Dispose()

            End Try

        End Function

        ' Delete a Definition_Pruefplan
        Public Overrides Function Delete() As Boolean

            ' Create Instance of Command Object
            Dim oCmd As SqlCommand = New SqlCommand

            ' Mark the Command as a Stored Procedure
            oCmd.CommandText = "dbo.[pr_Definition_Pruefplan_Delete]"
            oCmd.CommandType = CommandType.StoredProcedure

            ' Use base class' connection object
            oCmd.Connection = m_scoMainConnection

            Try

                ' Add Parameters to SPROC
                Dim prmiDefinition_PruefplanNr As New SqlParameter("@iDefinition_PruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_PruefplanNr)
                ' Only the key identifies the row to remove. The other fields are neither sent nor
                ' cleared, so after a successful delete the object still holds the old values.
                oCmd.Parameters.Add(prmiDefinition_PruefplanNr)

                Dim prmiErrorCode As New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)
                oCmd.Parameters.Add(prmiErrorCode)

                ' Open the connection if not pending in a transaction
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Open() Else If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                ' Execute the command
                m_iRowsAffected = oCmd.ExecuteNonQuery()

                ' Get ReturnValues out of the parameters
                m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CInt(DirectCast(oCmd.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32)))


                ' Delete also returns True or throws. A key with no matching row still returns
                ' True if the procedure reports 0.
                If (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
                    Return True
                Else
                    Throw New System.Exception("Stored Procedure 'pr_Definition_Pruefplan_Delete' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If
            Catch ex As System.Exception
                Throw New System.Exception("clsDefinition_Pruefplan::Delete::Error occured.", ex)
            Finally
                ' Close the connection if we have created it locally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                ' The connection is closed before the command is disposed, so a locally created
                ' connection never stays open after a failed delete.
                oCmd.Dispose()

            End Try

        End Function

        ' Select one Definition_Pruefplan
        Public Overrides Function SelectOne() As DataTable

            ' Create Instance of Command Object
            Dim oCmd As SqlCommand = New SqlCommand

            ' Mark the Command as a Stored Procedure
            oCmd.CommandText = "dbo.[pr_Definition_Pruefplan_SelectOne]"
            oCmd.CommandType = CommandType.StoredProcedure

            ' Create a DataTable and fill it
            Dim oDataTable As DataTable = New DataTable("Definition_Pruefplan")
            ' The adapter wraps this same command, so the connection and parameters assigned
            ' afterwards are the ones Fill uses.
            Dim oDataAdapter As SqlDataAdapter = New SqlDataAdapter(oCmd)

            ' Use base class' connection object
            oCmd.Connection = m_scoMainConnection

            Try

                ' Add Parameters to SPROC
                Dim prmiDefinition_PruefplanNr As New SqlParameter("@iDefinition_PruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_PruefplanNr)
                oCmd.Parameters.Add(prmiDefinition_PruefplanNr)

                ' SelectOne binds the key and the error code only. Unlike Update, no other field
                ' influences the query.
                Dim prmiErrorCode As New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)
                oCmd.Parameters.Add(prmiErrorCode)

                ' Open the connection if not pending in a transaction
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Open() Else If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                ' Fill the DataTable
                oDataAdapter.Fill(oDataTable)

                ' Get ReturnValues out of the parameters
                m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CInt(DirectCast(oCmd.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32)))

                ' The empty Then branch means a zero code simply falls through to the row mapping.
                ' Any other code skips it and goes to the Catch.
                If (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
                Else
                    Throw New System.Exception("Stored Procedure 'pr_Definition_Pruefplan_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

                ' With no matching row the fields keep their previous values and an empty table is
                ' returned. Callers must test Rows.Count rather than trust the fields. Only row 0
                ' is copied if several come back.
                If (oDataTable.Rows.Count > 0) Then
                    ' Result columns drop the field prefixes; for example, column Gueltig_Bis
                    ' fills m_daGueltig_Bis. Each CLR value becomes its SqlType through implicit
                    ' conversion, here Integer to SqlInt32.
                    m_iDefinition_PruefplanNr = CType(oDataTable.Rows(0)("Definition_PruefplanNr"), System.Int32)

                    ' DBNull maps back to SqlInt32.Null, so a NULL DefinitionNr read here goes
                    ' back as NULL on a later Update instead of becoming 0.
                    If oDataTable.Rows(0)("DefinitionNr") Is System.DBNull.Value Then
                        m_iDefinitionNr = System.Data.SqlTypes.SqlInt32.Null
                    Else
                        m_iDefinitionNr = CType(oDataTable.Rows(0)("DefinitionNr"), System.Int32)
                    End If

                    If oDataTable.Rows(0)("PruefplanNr") Is System.DBNull.Value Then
                        m_iPruefplanNr = System.Data.SqlTypes.SqlInt32.Null
                    Else
                        m_iPruefplanNr = CType(oDataTable.Rows(0)("PruefplanNr"), System.Int32)
                    End If

                    ' Gueltig_Bis, Erstellt_am and Mutiert_am are converted through
                    ' System.DateTime and wrapped as SqlDateTime. Aktiv goes through
                    ' System.Boolean the same way.
                    If oDataTable.Rows(0)("Gueltig_Bis") Is System.DBNull.Value Then
                        m_daGueltig_Bis = System.Data.SqlTypes.SqlDateTime.Null
                    Else
                        m_daGueltig_Bis = CType(oDataTable.Rows(0)("Gueltig_Bis"), System.DateTime)
                    End If

                    If oDataTable.Rows(0)("Aktiv") Is System.DBNull.Value Then
                        m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
                    Else
                        m_bAktiv = CType(oDataTable.Rows(0)("Aktiv"), System.Boolean)
                    End If

                    If oDataTable.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                        m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
                    Else
                        m_daErstellt_am = CType(oDataTable.Rows(0)("Erstellt_am"), System.DateTime)
                    End If

                    If oDataTable.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                        m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
                    Else
                        m_daMutiert_am = CType(oDataTable.Rows(0)("Mutiert_am"), System.DateTime)
                    End If

                    ' Mutierer is the last column mapped. Any further columns the procedure
                    ' returns stay in the table but are not copied into fields.
                    If oDataTable.Rows(0)("Mutierer") Is System.DBNull.Value Then
                        m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
                    Else
                        m_iMutierer = CType(oDataTable.Rows(0)("Mutierer"), System.Int32)
                    End If

                End If

                ' Return the DataTable
                Return oDataTable


            Catch ex As System.Exception
                ' Any failure, including an error code or a failed column conversion, is wrapped
                ' here. The fields may then be partly updated, since they are assigned one after
                ' another.
                Throw New System.Exception("clsDefinition_Pruefplan::SelectOne::Error occured.", ex)
            Finally
                ' Close the connection if we have created it locally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                oCmd.Dispose()
                ' The filled DataTable does not depend on the adapter or command, so it stays
                ' usable after both are disposed.
                oDataAdapter.Dispose()
            End Try
        End Function

        ' Select all Definition_Pruefplan
        Public Overrides Function SelectAll() As DataTable

            ' Create Instance of Command Object
            Dim oCmd As SqlCommand = New SqlCommand

            ' Mark the Command as a Stored Procedure
            oCmd.CommandText = "dbo.[pr_Definition_Pruefplan_SelectAll]"
            oCmd.CommandType = CommandType.StoredProcedure

            ' Create a DataTable and fill it
            Dim oDataTable As DataTable = New DataTable("Definition_Pruefplan")
            ' As in SelectOne, the adapter shares this command object, so later changes to its
            ' connection and parameters apply to Fill.
            Dim oDataAdapter As SqlDataAdapter = New SqlDataAdapter(oCmd)

            ' Use base class' connection object
            oCmd.Connection = m_scoMainConnection

            Try

                ' SelectAll takes no filter. The error code is the only parameter.
                Dim prmiErrorCode As New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)
                oCmd.Parameters.Add(prmiErrorCode)

                ' Open the connection if not pending in a transaction
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Open() Else If m_cpMainConnectionProvider.bIsTransactionPending Then oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction

                ' Fill the DataTable
                oDataAdapter.Fill(oDataTable)

                ' Get ReturnValues out of the parameters
                m_iErrorCode = New System.Data.SqlTypes.SqlInt32(CInt(DirectCast(oCmd.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32)))

                ' Unlike SelectOne, no row is copied into the fields. The object's state is
                ' unchanged, and the returned table is the only result.
                If (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
                    Return oDataTable
                Else
                    Throw New System.Exception("Stored Procedure 'pr_Definition_Pruefplan_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())
                End If

            Catch ex As System.Exception
                ' The same wrapping as the other methods, naming SelectAll in the message.
                Throw New System.Exception("clsDefinition_Pruefplan::SelectAll::Error occured.", ex)
            Finally
                ' Close the connection if we have created it locally
                If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
                oCmd.Dispose()
                ' Both objects are disposed whether Fill succeeded or not. The table already
                ' handed back to the caller is unaffected.
                oDataAdapter.Dispose()
            End Try


        End Function

    End Class
End Namespace
