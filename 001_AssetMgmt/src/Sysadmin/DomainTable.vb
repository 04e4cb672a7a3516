' Loads the rows of one database table into an in-memory DataSet through stored procedures whose
' names are built from the table name, and writes edits back through insert and update procedures
' whose parameters are generated. Each constructor picks a load path from its arguments. The path
' is either the full list or a filtered "bottom table" selected by a key value, an optional focus
' number and a second key. Each load clears Tabledata and fills a table named "Domaintable", which
' later code reads as Tables(0). Saving first reads the full list again into BaseData, builds
' parameter lists from the columns both sets share, and then lets the shared data adapter push
' added and changed rows.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports DevComponents.DotNetBar.Controls
Imports C1.Win.C1TrueDBGrid

Namespace Sysadmin

''' <summary>
''' One instance wraps one table name, and the procedure names and the exposed DataSet all derive
''' from that name.
''' </summary>
Public Class DomainTable

    'Attribute
    Private UpdateCommand As New SqlCommand
    Private InsertCommand As New SqlCommand
    Private selectcommand As New SqlCommand
    ''' <summary>
    ''' BaseData holds a fresh copy of the full select result and serves only as the list of column
    ''' names that the insert and update procedures accept.
    ''' </summary>
    Private BaseData As New DataSet
    Private connection As New SqlClient.SqlConnection
    ''' <summary>
    ''' One adapter is shared by every load and by Save_Data; each load replaces its SelectCommand,
    ''' and Save_Data sets its UpdateCommand and InsertCommand before calling Update.
    ''' </summary>
    Private da As New SqlClient.SqlDataAdapter("", connection)
    Private m_tablename As String
    Private m_selectproc As String
    Private m_Tabledata As New DataSet

    'Properties

#Region "Properties"

    Public Property Tablename As String
        Get
            Return m_tablename
        End Get
        Set(ByVal value As String)
            m_tablename = value
        End Set
    End Property

    ''' <summary>
    ''' Procedure names follow the pattern pr_&lt;Tablename&gt;_&lt;action&gt;; with Tablename
    ''' "Hardware" this getter gives "pr_Hardware_selectall". The getters compute the name from
    ''' Tablename on every read, so values passed to the setters never reach them.
    ''' </summary>
    Public Property Select_Proc As String
        Get
            Return "pr_" + Tablename & "_selectall"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_selectall"
        End Set
    End Property

    Public Property Update_Proc As String
        Get
            Return "pr_" + Tablename & "_Update"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_Update"
        End Set
    End Property

    Public Property Insert_Proc As String
        Get
            Return "pr_" + Tablename & "_Insert"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_Update"
        End Set
    End Property

    ''' <summary>
    ''' The bottom-table procedures return a filtered set; with Tablename "Hardware" this gives
    ''' "pr_Hardware_selectall_bottomtable".
    ''' </summary>
    Public Property Select_Proc_Bottomtable As String
        Get
            Return "pr_" + Tablename & "_selectall_bottomtable"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_selectall_bottomtable"
        End Set
    End Property
    Public Property Select_Proc_Bottomtable2 As String
        Get
            Return "pr_" + Tablename & "_selectall_bottomtable2"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_selectall_bottomtable2"
        End Set
    End Property

    Public Property Update_Proc_Bottomtable As String
        Get
            Return "pr_" + Tablename & "_Update_bottomtable"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_Update_bottomtable"
        End Set
    End Property

    Public Property Insert_Proc_Bottomtable As String
        Get
            Return "pr_" + Tablename & "_Insert_bottomtable"
        End Get
        Set(ByVal value As String)
            m_selectproc = "pr_" + Tablename & "_Update_bottomtable"
        End Set
    End Property

    ''' <summary>
    ''' Callers bind to and edit this DataSet directly, and Save_Data writes its row changes back.
    ''' </summary>
    Public Property Tabledata As DataSet
        Get
            Return m_Tabledata
        End Get
        Set(ByVal value As DataSet)
            m_Tabledata = value
        End Set
    End Property

#End Region

    'Konstruktoren
    Public Sub New(ByVal tablename As String, Optional ByVal Fokus As Integer = 0, Optional ByVal Keyvalue As String = "")
        ' Tablename must be set before any load, because each procedure name is derived from it.
        ' An empty Keyvalue loads the full list; any other value loads the bottom table filtered
        ' by Fokus and Keyvalue.
        Me.Tablename = tablename
        If Keyvalue = "" Then
            Load_Data()
        Else
            Load_Bootom_Table(tablename, Fokus, Keyvalue)
        End If
    End Sub

    Public Sub New(ByVal tablename As String, Fokus As Integer, Keyvalue As String, ByVal mitarbeiternr As Integer)
        ' Makes the same choice as the first constructor, but a non-empty key goes through
        ' Load_Data_MA_Fokus, which also sends @mitarbeiternr.
        Me.Tablename = tablename
        If Keyvalue = "" Then
            Load_Data()
        Else
            Load_Data_MA_Fokus(tablename, Fokus, Keyvalue, mitarbeiternr)
        End If
    End Sub

    Public Sub New(ByVal tablename As String, ByVal keyvalue As String, ByVal mitarbeiternr As Integer)
        ' Always loads the bottom table with @Fokus 0; this constructor has no full-list path.
        Me.Tablename = tablename
        Load_Data_MA(tablename, keyvalue, mitarbeiternr)
    End Sub

    Public Sub New(ByVal tablename As String, Focus As Integer, ByVal keyvalue As String, ByVal mitarbeiternr As Integer, ByVal Key2 As String)
        ' Always loads through the second bottom-table procedure with two key values; the Focus
        ' argument is not passed on.
        Me.Tablename = tablename
        Load_Data_2Key(tablename, keyvalue, mitarbeiternr, Key2)
    End Sub


    'Methoden
    Sub Load_Data_MA(ByVal tablename As String, ByVal KeyValue As String, ByVal mitarbeiternr As Integer)

        ' Clearing first keeps the freshly filled "Domaintable" at index 0, where the save and
        ' insert code look for it. @Fokus is sent as 0, and @mitarbeiternr is filled from
        ' clsmitarbeiter.iMitarbeiternr rather than from the mitarbeiternr argument.
        Tabledata.Tables.Clear()
        Dim load_data_sqlcommand As New SqlCommand

        With load_data_sqlcommand
            .CommandText = Select_Proc_Bottomtable
            .Parameters.Add("@iErrorCode", SqlDbType.Int, 4)
            .Parameters.Add("@Fokus", SqlDbType.Int, 4)          '1=Hardware zu Mitarbeiter / 2 = Mitarbeiter zu Hardware
            .Parameters.Add("@KeyValue", SqlDbType.VarChar, 255)
            .Parameters.Add("@mitarbeiternr", SqlDbType.VarChar, 255)

            ' Values are assigned by position, so these lines must stay in step with the order of
            ' the Add calls above.
            .Parameters.Item(0).Value = 0
            .Parameters.Item(1).Value = 0
            .Parameters.Item(2).Value = KeyValue
            .Parameters.Item(3).Value = clsmitarbeiter.iMitarbeiternr.Value
            .CommandType = CommandType.StoredProcedure
            .Connection = connection
        End With

        Try
            With connection
                .ConnectionString = sConnectionString
                .Open()
            End With

            da.SelectCommand = load_data_sqlcommand
            ' Any error while opening or filling is shown in a message box. Tabledata then has
            ' no table, and later access to Tables(0) throws.
            da.Fill(Tabledata, "Domaintable")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            connection.Close()
            da.Dispose()
            load_data_sqlcommand.Dispose()
        End Try

    End Sub

    Sub Load_Data_2Key(ByVal tablename As String, ByVal KeyValue As String, ByVal mitarbeiternr As Integer, ByVal KeyValue2 As String)

        ' Uses pr_<Tablename>_selectall_bottomtable2 with two key values and sends @Fokus as 0.
        ' Exceptions are caught without a message, so after a failure Tabledata holds no table.
        Tabledata.Tables.Clear()
        Dim load_data_sqlcommand As New SqlCommand

        With load_data_sqlcommand
            .CommandText = Select_Proc_Bottomtable2
            .Parameters.Add("@iErrorCode", SqlDbType.Int, 4)
            .Parameters.Add("@Fokus", SqlDbType.Int, 4)          '1=Hardware zu Mitarbeiter / 2 = Mitarbeiter zu Hardware
            .Parameters.Add("@KeyValue", SqlDbType.VarChar, 255)
            .Parameters.Add("@KeyValue2", SqlDbType.VarChar, 255)
            .Parameters.Add("@mitarbeiternr", SqlDbType.VarChar, 255)

            .Parameters.Item(0).Value = 0
            .Parameters.Item(1).Value = 0
            .Parameters.Item(2).Value = KeyValue
            .Parameters.Item(3).Value = KeyValue2
            .Parameters.Item(4).Value = clsmitarbeiter.iMitarbeiternr.Value
            .CommandType = CommandType.StoredProcedure
            .Connection = connection
        End With

        Try
            With connection
                .ConnectionString = sConnectionString
                .Open()
            End With

            da.SelectCommand = load_data_sqlcommand
            da.Fill(Tabledata, "Domaintable")

        Catch ex As Exception

        Finally
            connection.Close()
            da.Dispose()
            load_data_sqlcommand.Dispose()
        End Try

    End Sub

    Sub Load_Data_MA_Fokus(ByVal tablename As String, Fokus As Integer, ByVal KeyValue As String, ByVal mitarbeiternr As Integer)
        ' Works like Load_Data_MA except that the caller's Fokus is sent, which the procedure
        ' receives as described in the existing parameter comment. As in Load_Data_2Key, a failure
        ' leaves Tabledata without a table and shows no message.
        Tabledata.Tables.Clear()
        Dim load_data_sqlcommand As New SqlCommand

        With load_data_sqlcommand
            .CommandText = Select_Proc_Bottomtable
            .Parameters.Add("@iErrorCode", SqlDbType.Int, 4)
            .Parameters.Add("@Fokus", SqlDbType.Int, 4)          '1=Hardware zu Mitarbeiter / 2 = Mitarbeiter zu Hardware
            .Parameters.Add("@KeyValue", SqlDbType.VarChar, 255)
            .Parameters.Add("@mitarbeiternr", SqlDbType.VarChar, 255)

            .Parameters.Item(0).Value = 0
            .Parameters.Item(1).Value = Fokus
            .Parameters.Item(2).Value = KeyValue
            .Parameters.Item(3).Value = clsmitarbeiter.iMitarbeiternr.Value
            .CommandType = CommandType.StoredProcedure
            .Connection = connection
        End With

        Try
            With connection
                .ConnectionString = sConnectionString
                .Open()
            End With

            da.SelectCommand = load_data_sqlcommand
            da.Fill(Tabledata, "Domaintable")

        Catch ex As Exception

        Finally
            connection.Close()
            da.Dispose()
            load_data_sqlcommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Declared Overridable, so a derived class can replace how the full list is loaded;
    ''' constructors called with an empty key end up here.
    ''' </summary>
    Public Overridable Sub Load_Data()

        Tabledata.Tables.Clear()

        With selectcommand
            .CommandText = Select_Proc
            ' The command is a field and may already hold parameters from an earlier call, so they
            ' are cleared before @iErrorCode is added again.
            .Parameters.Clear()
            .Parameters.Add("@iErrorCode", SqlDbType.Int, 4)
            .Parameters.Item(0).Value = 0
            .CommandType = CommandType.StoredProcedure
            .Connection = connection
        End With

        Try
            With connection
                ' The connection object is reused, so its connection string is reset from
                ' sConnectionString before each open, and Finally closes it whether or not Fill
                ' succeeded.
                .ConnectionString = sConnectionString
                .Open()
            End With

            da.SelectCommand = selectcommand
            da.Fill(Tabledata, "Domaintable")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            connection.Close()
            da.Dispose()
            selectcommand.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the same full-list procedure as Load_Data into a separate DataSet, of which only the
    ''' columns are used. The Throw hands any failure to Save_Data, whose catch shows it.
    ''' </summary>
    Private Sub Load_BaseData()

        BaseData.Tables.Clear()
        Dim lbasedata_selectcommand As New SqlCommand

        With lbasedata_selectcommand
            .CommandText = Select_Proc
            .Parameters.Add("@iErrorCode", SqlDbType.Int, 4)
            .Parameters.Item(0).Value = 0
            .CommandType = CommandType.StoredProcedure
            .Connection = connection
        End With

        Try
            With connection
                .ConnectionString = sConnectionString
                .Open()
            End With

            da.SelectCommand = lbasedata_selectcommand
            da.Fill(BaseData, "Basedata")
        Catch ex As Exception
            Throw
        Finally
            connection.Close()
            da.Dispose()
            lbasedata_selectcommand.Dispose()
        End Try

    End Sub

    Private Sub Generate_Update_Statement()

        Dim tcol As DataColumn
        Dim bcol As DataColumn
        Dim gefunden As Boolean = False

        UpdateCommand.CommandText = Update_Proc
        UpdateCommand.CommandType = CommandType.StoredProcedure
        UpdateCommand.Connection = connection
        UpdateCommand.Parameters.Clear()

        For Each tcol In Tabledata.Tables(0).Columns
            gefunden = False
            For Each bcol In BaseData.Tables(0).Columns
                If tcol.ColumnName = bcol.ColumnName Then
                    gefunden = True
                    Exit For
                End If
            Next

            If gefunden = True Then
                UpdateCommand.Parameters.Add(New SqlClient.SqlParameter(Get_Prefix(tcol) & tcol.ColumnName, Get_SqlDBType(tcol), Get_Data_Fieldlen(tcol), tcol.ColumnName))
            End If

        Next

        ' @iErrorcode is added after the column parameters and is sent as 0.
        UpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorcode", SqlDbType.Int, 4))
        UpdateCommand.Parameters.Item("@iErrorcode").Value = 0

        da.UpdateCommand = UpdateCommand
    End Sub

    Private Sub Generate_Insert_Statement()

        Dim tcol As DataColumn
        Dim bcol As DataColumn
        Dim gefunden As Boolean = False

        InsertCommand.CommandText = Insert_Proc
        InsertCommand.CommandType = CommandType.StoredProcedure
        InsertCommand.Connection = connection
        InsertCommand.Parameters.Clear()

        For Each tcol In Tabledata.Tables(0).Columns
            gefunden = False
            For Each bcol In BaseData.Tables(0).Columns
                If tcol.ColumnName = bcol.ColumnName Then
                    gefunden = True
                    Exit For
                End If
            Next
            If gefunden = True Then
                InsertCommand.Parameters.Add(New SqlClient.SqlParameter(Get_Prefix(tcol) & tcol.ColumnName, Get_SqlDBType(tcol), Get_Data_Fieldlen(tcol), tcol.ColumnName))
            End If

        Next

        InsertCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorcode", SqlDbType.Int, 4))
        InsertCommand.Parameters.Item("@iErrorcode").Value = 0


        da.InsertCommand = InsertCommand

    End Sub

    Private Function Get_Prefix(ByVal col As DataColumn) As String

        If col.DataType.Name = "DateTime" Then
            Return "@da"
        ElseIf col.DataType.Name = "Double" Then
            Return "@f"
        Else
            Return "@" & col.DataType.Name.Substring(0, 1)
        End If

    End Function

    ''' <summary>
    ''' Maps only Int32, Int16, Decimal, String, Boolean, DateTime and Double. Any other column type shows its type
    ''' name in a message box.
    ''' </summary>
    Private Function Get_SqlDBType(ByVal col As DataColumn) As SqlDbType

        If col.DataType.Name = "Integer" Then
            Return SqlDbType.Int
        ElseIf col.DataType.Name = "Int32" Then
            Return SqlDbType.Int
        ElseIf col.DataType.Name = "String" Then
            Return SqlDbType.VarChar
        ElseIf col.DataType.Name = "Boolean" Then
            Return SqlDbType.Bit
        ElseIf col.DataType.Name = "DateTime" Then
            Return SqlDbType.DateTime
        ElseIf col.DataType.Name = "Double" Then
            Return SqlDbType.Float
        ElseIf col.DataType.Name = "Decimal" Then
            Return SqlDbType.Decimal
        ElseIf col.DataType.Name = "Int16" Then
            Return SqlDbType.SmallInt
        Else
            MsgBox(col.DataType.Name)
        End If

    End Function

    ''' <summary>
    ''' Returns DataColumn.MaxLength unchanged, which is -1 for a column that has no maximum length
    ''' set; the result becomes the parameter size.
    ''' </summary>
    Private Function Get_Data_Fieldlen(ByVal col As DataColumn) As Integer

        Return col.MaxLength

    End Function

    ''' <summary>
    ''' The order is required: the generators read BaseData.Tables(0), and Update needs both
    ''' commands in place. The adapter then calls the update procedure for each modified row and the
    ''' insert procedure for each added row of Tables(0), such as rows created by
    ''' Insert_Bottom_Table.
    ''' </summary>
    Sub Save_Data()

        Try
            Load_BaseData()
            Generate_Update_Statement()
            Generate_Insert_Statement()
            da.Update(Tabledata, Tabledata.Tables(0).TableName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Releases only the DataSet; the command, adapter and connection fields are left as they are.
    ''' </summary>
    Sub dispose()
        Tabledata.Dispose()
    End Sub

    Sub Load_Bootom_Table(ByVal tablename As String, ByVal Fokus As Integer, ByVal KeyValue As String)

        Tabledata.Tables.Clear()
        Dim lDomainload As New SqlCommand

        With lDomainload
            .CommandText = Select_Proc_Bottomtable
            .Parameters.Add("@iErrorCode", SqlDbType.Int, 4)
            .Parameters.Add("@Fokus", SqlDbType.Int, 4)          '1=Hardware zu Mitarbeiter / 2 = Mitarbeiter zu Hardware
            .Parameters.Add("@KeyValue", SqlDbType.VarChar, 255)

            .Parameters.Item(0).Value = 0
            .Parameters.Item(1).Value = Fokus
            .Parameters.Item(2).Value = KeyValue
            .CommandType = CommandType.StoredProcedure
            .Connection = connection
        End With

        Try
            With connection
                .ConnectionString = sConnectionString
                .Open()
            End With

            da.SelectCommand = lDomainload
            da.Fill(Tabledata, "Domaintable")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            connection.Close()
            da.Dispose()
            lDomainload.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one new row to Tables(0) with a fresh key in column 0. The row stays in the Added state
    ''' until Save_Data sends it through the insert procedure. The key comes from lkey.get_dbkey
    ''' while conn is open, and Finally closes conn even if that call throws.
    ''' </summary>
    Sub Insert_Bottom_Table(ByVal key1 As String, ByVal keyvalue1 As Integer, ByVal key2 As String, ByVal keyvalue2 As String)
        Dim lkey As New DB.clsMyKey_Tabelle
        lkey.cpMainConnectionProvider = conn
        conn.OpenConnection()

        Dim Key As Integer
        Try
            Key = lkey.get_dbkey(Me.Tablename)
        Finally
            conn.CloseConnection(True)
        End Try
        lkey.Dispose()


        Dim row As DataRow = Tabledata.Tables(0).NewRow
        row(0) = Key

        ' Column 0 holds the key, so the loop starts at 1. Names are compared in upper case, and
        ' Select Case takes the first matching case, so a key1 or key2 named like a fixed column
        ' such as "AKTIV" gets the fixed value instead. Example: key1 "HardwareNr" with keyvalue1
        ' 17 puts 17 into a column named "HARDWARENR".
        For x As Integer = 1 To Tabledata.Tables(0).Columns.Count - 1
            Select Case UCase(Tabledata.Tables(0).Columns(x).ColumnName)
                Case "AKTIV" : row(x) = 1
                Case "ERSTELLT_AM" : row(x) = Now()
                Case "MUTIERT_AM" : row(x) = Now()
                Case "MUTIERER" : row(x) = clsmitarbeiter.iMitarbeiternr.Value
                Case "MANDANTNR" : row(x) = clsmitarbeiter.iMandantnr.Value
                Case "MANDANT" : row(x) = clsmitarbeiter.iMandantnr.Value
                Case UCase(key1) : row(x) = keyvalue1
                Case UCase(key2) : row(x) = keyvalue2
                Case Else
                    ' Remaining columns get a default by type: the current time for dates, 0 for
                    ' numbers, an empty string for text and True for flags. UInt16, UInt32,
                    ' Decimal and other types get no value here and keep the column's default.
                    Select Case Type.GetTypeCode(Tabledata.Tables(0).Columns(x).DataType)
                        Case TypeCode.DateTime : row(x) = Now
                        Case TypeCode.Double : row(x) = 0
                        Case TypeCode.String : row(x) = ""
                        Case TypeCode.Int32 : row(x) = 0
                        Case TypeCode.Boolean : row(x) = True
                        Case TypeCode.Int16 : row(x) = 0
                        Case TypeCode.Int64 : row(x) = 0
                        Case TypeCode.UInt16
                        Case TypeCode.UInt32
                        Case TypeCode.Decimal
                        Case Else
                    End Select
            End Select
        Next
        ' The row is added only in memory; nothing reaches the database until Save_Data runs.
        Me.Tabledata.Tables(0).Rows.Add(row)

    End Sub

End Class
End Namespace
