' Maps one row of the Auswertungsparameter data onto private SqlTypes fields and moves it to and
' from SQL Server through five dbo stored procedures. Insert, Update, Delete and SelectOne send
' field values as command parameters, and SelectOne also copies the first returned row back into
' those fields. So a caller sets iAuswertungparameternr and then calls SelectOne, Update or
' Delete, or fills every property and calls Insert. Every method follows the same steps: open the
' connection or join the provider's pending transaction, run the procedure, read the @iErrorCode
' output, and throw on a non-zero code. The Finally block closes only a connection this object
' created itself.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports system.collections
Imports system.collections.Generic

Namespace DB

Public Class clsAuswertungsparameter
	Inherits clsDBInteractionBase

	#Region "Variable definition"
	''' <summary>
	''' Fields use SqlTypes so each one can hold Null. A Null value goes to the procedure as a
	''' database NULL, and a DBNull column read by SelectOne comes back as Null.
	''' </summary>
	Private m_bAktiv	As SqlTypes.SqlBoolean
	Private m_daErstellt_am	As SqlTypes.SqlDateTime
	Private m_daMutiert_am	As SqlTypes.SqlDateTime
	Private m_iMutierer	As SqlTypes.SqlInt32
	''' <summary>
	''' Row key used by every procedure except SelectAll. Insert passes it as an input, so the
	''' caller chooses it, and the property setter refuses Null.
	''' </summary>
	Private m_iAuswertungparameternr	As SqlTypes.SqlInt32
	Private m_sBezeichnung	As SqlTypes.SqlString
	Private m_sParamName	As SqlTypes.SqlString
	Private m_sOperator	As SqlTypes.SqlString
	Private m_sWert	As SqlTypes.SqlString
	Private m_sFeldbezug	As SqlTypes.SqlString
	Private m_sParamType As SqlTypes.SqlString

	#End Region

	#Region "Constructor"

	Public Sub New()
	End Sub
	#End Region

	#Region "Insert Method"
	''' <summary>
	''' Sends every field to the insert procedure and returns True on success. Any failure surfaces
	''' as an exception, never as False.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_Auswertungsparameter_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			' Constructor arguments in order: name, type, size, direction, isNullable, precision,
			' scale, source column, row version, value. Only the key is flagged not nullable, and
			' that flag is metadata only; the setter is what keeps Null out.
			cmdToExecute.Parameters.Add(New SqlParameter("@iAuswertungparameternr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iAuswertungparameternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sOperator", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sOperator))
			' Feldbezug is declared with size 200, while the other VarChar parameters use 50. The
			' declared size caps how many characters of each value are transmitted.
			cmdToExecute.Parameters.Add(New SqlParameter("@sFeldbezug", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sFeldbezug))
			cmdToExecute.Parameters.Add(New SqlParameter("@sWert", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sWert))
			cmdToExecute.Parameters.Add(New SqlParameter("@sParamName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sParamName))
            cmdToExecute.Parameters.Add(New SqlParameter("@sParamType", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sParamType))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iMutierer))
			' The procedure writes its status into this Output parameter. Because of that
			' direction, the current m_iErrorCode value is not sent as input.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			' A locally created connection is opened here and closed again in Finally. A
			' provider-owned connection is not opened here. Instead, the command is attached to
			' the provider's pending transaction, because SqlClient refuses to run a command
			' without its Transaction on a connection that has a local transaction open.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If
			' Stores the row count reported by the server. The method's result does not depend on
			' it.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            ' Reads the output only after execution, when SqlClient has filled it in. If the
            ' procedure left it NULL, the conversion to Integer throws, and the Catch wraps that
            ' like any other failure.
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))
			' Any non-zero code is a failure. For example, a code of 3 throws "...reported the
			' ErrorCode: 3", and the Catch below then wraps that exception again.
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				Throw New Exception("Stored Procedure 'pr_Auswertungsparameter_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True

		Catch e As Exception
			' Every exception, including the error-code one above, is rethrown with the class and
			' method name. The original stays available as InnerException.
			Throw New Exception("clsAuswertungsparameter::Insert::Error occured.", e)
		Finally
			' Runs on success and failure alike. A provider-owned connection is left open so
			' further calls in the same transaction can use it.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function


	#End Region

	#Region "Update Method"
	''' <summary>
	''' Sends the same eleven input parameters as Insert, with Null fields included. Changing a few
	''' properties on an object that was never loaded therefore sends Null for all the others.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_Auswertungsparameter_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			' The key picks the row to change. It is passed as a plain input and is never read
			' back.
			cmdToExecute.Parameters.Add(New SqlParameter("@iAuswertungparameternr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iAuswertungparameternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sOperator", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sOperator))
			cmdToExecute.Parameters.Add(New SqlParameter("@sFeldbezug", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sFeldbezug))
			cmdToExecute.Parameters.Add(New SqlParameter("@sWert", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sWert))
			cmdToExecute.Parameters.Add(New SqlParameter("@sParamName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sParamName))
            cmdToExecute.Parameters.Add(New SqlParameter("@sParamType", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sParamType))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			' Same connection rule as Insert: open locally, or enlist in the provider's pending
			' transaction.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If
			' Zero rows affected does not count as an error here. With error code 0, the method
			' still returns True.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				Throw New Exception("Stored Procedure 'pr_Auswertungsparameter_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True

		Catch e As Exception
			Throw New Exception("clsAuswertungsparameter::Update::Error occured.", e)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function

	#End Region

	#Region "Delete Method"
	''' <summary>
	''' Passes only the key and the error-code output. The other fields are neither sent nor cleared
	''' after the delete.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_Auswertungsparameter_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlParameter("@iAuswertungparameternr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iAuswertungparameternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))
			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				Throw New Exception("Stored Procedure 'pr_Auswertungsparameter_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True

		Catch e As Exception
			Throw New Exception("clsAuswertungsparameter::Delete::Error occured.", e)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function

	#End Region

	#Region "Select One Method"
	''' <summary>
	''' Loads one row by key through a data adapter and also copies that row into the fields. Set
	''' iAuswertungparameternr before calling.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_Auswertungsparameter_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure


		' The returned table is named Auswertungsparameter and gets its columns from the
		' procedure's result set.
		Dim toReturn As DataTable = New DataTable("Auswertungsparameter")
		' The adapter wraps the command, so the command's parameters and transaction apply to
		' Fill.
		Dim adpToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlParameter("@iAuswertungparameternr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iAuswertungparameternr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill leaves an already open connection open. Output parameters are only readable
			' after the result set is fully consumed, which Fill has done by the time it returns,
			' so @iErrorCode is read on the next line.
			adpToFill.Fill(toReturn)
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				Throw New Exception("Stored Procedure 'pr_Auswertungsparameter_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			' With no rows, every field keeps its previous value and the empty table is still
			' returned without an error. With several rows, only the first is copied.
			If toReturn.Rows.Count > 0 Then
				' The key column is cast without a DBNull check, unlike the other columns. A NULL
				' key here would throw and be wrapped by the Catch.
				m_iAuswertungparameternr	 = CType(toReturn.Rows(0)("Auswertungparameternr"), Int32)
				' Each nullable column follows the same pattern: DBNull becomes the matching
				' SqlTypes Null, and anything else is converted. A later Update then writes the
				' same NULLs back.
				If toReturn.Rows(0)("Bezeichnung") Is DBNull.Value Then
					m_sBezeichnung	 = SqlTypes.SqlString.Null
				Else
					m_sBezeichnung	 = CType(toReturn.Rows(0)("Bezeichnung"), String)
				End If
				If toReturn.Rows(0)("Operator") Is DBNull.Value Then
					m_sOperator	 = SqlTypes.SqlString.Null
				Else
					m_sOperator	 = CType(toReturn.Rows(0)("Operator"), String)
				End If
				If toReturn.Rows(0)("Feldbezug") Is DBNull.Value Then
					m_sFeldbezug	 = SqlTypes.SqlString.Null
				Else
					m_sFeldbezug	 = CType(toReturn.Rows(0)("Feldbezug"), String)
				End If
				If toReturn.Rows(0)("Wert") Is DBNull.Value Then
					m_sWert	 = SqlTypes.SqlString.Null
				Else
					m_sWert	 = CType(toReturn.Rows(0)("Wert"), String)
				End If
                If toReturn.Rows(0)("ParamName") Is DBNull.Value Then
                    m_sParamName = SqlTypes.SqlString.Null
                Else
                    m_sParamName = CType(toReturn.Rows(0)("ParamName"), String)
                End If
                ' ParamType, like ParamName, goes to the same kind of SqlString field as the other
                ' text columns.
                If toReturn.Rows(0)("ParamType") Is DBNull.Value Then
                    m_sParamType = SqlTypes.SqlString.Null
                Else
                    m_sParamType = CType(toReturn.Rows(0)("ParamType"), String)
                End If
				If toReturn.Rows(0)("Aktiv") Is DBNull.Value Then
					m_bAktiv	 = SqlTypes.SqlBoolean.Null
				Else
					' Converts the Aktiv column to Boolean, which is then held as SqlBoolean.
					m_bAktiv	 = CType(toReturn.Rows(0)("Aktiv"), Boolean)
				End If
				If toReturn.Rows(0)("Erstellt_am") Is DBNull.Value Then
					m_daErstellt_am	 = SqlTypes.SqlDateTime.Null
				Else
					' Date values convert implicitly to SqlDateTime, and Int32 values to SqlInt32
					' below.
					m_daErstellt_am	 = CType(toReturn.Rows(0)("Erstellt_am"), Date)
				End If
				If toReturn.Rows(0)("Mutiert_am") Is DBNull.Value Then
					m_daMutiert_am	 = SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am	 = CType(toReturn.Rows(0)("Mutiert_am"), Date)
				End If
				If toReturn.Rows(0)("Mutierer") Is DBNull.Value Then
					m_iMutierer	 = SqlTypes.SqlInt32.Null
				Else
					m_iMutierer	 = CType(toReturn.Rows(0)("Mutierer"), Int32)
				End If

			End If
			' Returns the full table even though its first row has already been copied into the
			' fields.
			Return toReturn

		Catch e As Exception
			Throw New Exception("clsAuswertungsparameter::SelectOne::Error occured.", e)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			' The adapter is disposed along with the command on every path.
			adpToFill.Dispose()
		End Try
	End Function

	#End Region

	#Region "Select All Method"
	''' <summary>
	''' Returns all rows the procedure yields. Apart from m_iErrorCode and the connection handling,
	''' no field of this object is read or changed.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_Auswertungsparameter_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure


		Dim toReturn As DataTable = New DataTable("Auswertungsparameter")
		Dim adpToFill As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try
			' The error-code output is the only parameter, so the procedure receives no filter
			' values.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Same Fill and output-parameter order as in SelectOne.
			adpToFill.Fill(toReturn)
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

			If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				Throw New Exception("Stored Procedure 'pr_Auswertungsparameter_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If


			Return toReturn

		Catch e As Exception
			Throw New Exception("clsAuswertungsparameter::SelectAll::Error occured.", e)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			adpToFill.Dispose()
		End Try
	End Function

	#End Region


	#Region "Public Properties"
	''' <summary>
	''' The key property is the only setter with validation.
	''' </summary>
	Public Property iAuswertungparameternr() As SqlTypes.SqlInt32
		Get
			Return m_iAuswertungparameternr
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)
			' Setting SqlInt32.Null throws ArgumentOutOfRangeException, so the key field can only
			' become Null through its default value. Any non-null number is accepted, for example
			' 0 or a negative value.
			If Value.IsNull = True Then
				Throw New ArgumentOutOfRangeException("iAuswertungparameternr", "iAuswertungparameternr can't be NULL")
			End If


			m_iAuswertungparameternr = Value

		End Set
	End Property

	''' <summary>
	''' No length or null check. Text longer than 50 characters is cut to the parameter size when it
	''' is sent.
	''' </summary>
	Public Property sBezeichnung() As SqlTypes.SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlTypes.SqlString)


			m_sBezeichnung = Value

		End Set
	End Property

	Public Property sOperator() As SqlTypes.SqlString
		Get
			Return m_sOperator
		End Get
		Set(ByVal Value As SqlTypes.SqlString)


			m_sOperator = Value

		End Set
	End Property

	''' <summary>
	''' Accepts any value. Insert and Update transmit at most 200 characters of it.
	''' </summary>
	Public Property sFeldbezug() As SqlTypes.SqlString
		Get
			Return m_sFeldbezug
		End Get
		Set(ByVal Value As SqlTypes.SqlString)


			m_sFeldbezug = Value

		End Set
	End Property

	Public Property sWert() As SqlTypes.SqlString
		Get
			Return m_sWert
		End Get
		Set(ByVal Value As SqlTypes.SqlString)


			m_sWert = Value

		End Set
	End Property
	Public Property sParamName() As SqlTypes.SqlString
		Get
			Return m_sParamName
		End Get
		Set(ByVal Value As SqlTypes.SqlString)


			m_sParamName = Value

		End Set

	End Property
    Public Property sParamType() As SqlTypes.SqlString
        Get
            Return m_sParamType
        End Get
        Set(ByVal Value As SqlTypes.SqlString)


            m_sParamType = Value

        End Set
    End Property
	''' <summary>
	''' Null is accepted and is sent to the procedures as NULL.
	''' </summary>
	Public Property bAktiv() As SqlTypes.SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(ByVal Value As SqlTypes.SqlBoolean)


			m_bAktiv = Value

		End Set
	End Property

	''' <summary>
	''' Nothing in this class sets this field automatically. It only changes through this setter or
	''' through SelectOne.
	''' </summary>
	Public Property daErstellt_am() As SqlTypes.SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(ByVal Value As SqlTypes.SqlDateTime)


			m_daErstellt_am = Value

		End Set
	End Property

	Public Property daMutiert_am() As SqlTypes.SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(ByVal Value As SqlTypes.SqlDateTime)


			m_daMutiert_am = Value

		End Set
	End Property

	''' <summary>
	''' Holds whatever the caller or SelectOne put here. Null is allowed.
	''' </summary>
	Public Property iMutierer() As SqlTypes.SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)


			m_iMutierer = Value

		End Set
	End Property


	#End Region

End Class

End Namespace
