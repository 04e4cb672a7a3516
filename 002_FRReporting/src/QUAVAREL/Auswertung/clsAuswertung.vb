Imports System.Data
Imports System.Diagnostics
Imports System.Data.SqlClient
Namespace QUAVAREL.Auswertung
Partial Public Class clsAuswertung

    ''' <summary>
    ''' Holds the report list as its first table. Read_Auswertungen replaces it on each load and
    ''' Load_Treeview reads Tables(0) from it.
    ''' </summary>
    Private Auswertungen As DataSet = New DataSet
    ''' <summary>
    ''' One instance is shared by Save_MAParameter and Delete_Parameter, so properties set by one
    ''' call stay on it for the next call.
    ''' </summary>
    Private Mitarbeiter_Auswerungsparameter As DB.clsMitarbeiter_Auswertungsparameter = New DB.clsMitarbeiter_Auswertungsparameter
    ''' <summary>
    ''' Set by Get_Auswertung to the parameter definitions of the selected report.
    ''' </summary>
    Public AuswertungParameter As DataTable = New DataTable
    Public Auswertung As DB.clsAuswertung = New DB.clsAuswertung
    ''' <summary>
    ''' This user's saved parameter sets for the current report. Get_Auswertung fills it, and
    ''' Save_MAParameter and Delete_Parameter reload it.
    ''' </summary>
    Public MitarbeiterAuswertungsparameter As DataTable = New DataTable

    'Für qrpt_general

    Private sheader1 As String
    Private sheader2 As String
    ''' <summary>
    ''' The setter replaces the whole collection instance, so callers holding the old reference no
    ''' longer see what this class uses.
    ''' </summary>
    Private scparamcollection As Collection = New Collection
    Private mFullparam As String
    Public Property TitelZeile1() As String
        Get
            Return sheader1
        End Get
        Set(value As String)
            sheader1 = value
        End Set
    End Property

    Public Property TitelZeile2() As String
        Get
            Return sheader2
        End Get
        Set(value As String)
            sheader2 = value
        End Set
    End Property

    Public Property ParamCollection() As Collection
        Get
            Return scparamcollection
        End Get
        Set(ByVal Value As Collection)
            scparamcollection = Value
        End Set
    End Property

    Public Property FullParam() As String
        Get
            Return mFullparam
        End Get
        Set(ByVal Value As String)
            mFullparam = Value
        End Set
    End Property

    ''' <summary>
    ''' The order matters: the read must run first, because Load_Treeview builds the nodes from the
    ''' Auswertungen field that the read fills.
    ''' </summary>
    Public Sub Get_Auswertungen(ByRef tree As TreeView)
        Read_Auswertungen()
        Load_Treeview(Auswertungen, tree)
    End Sub
    ''' <summary>
    ''' Runs the stored procedure for the current Globals.Mitarbeiternr. Auswertungen is changed
    ''' only after Fill succeeds, so a failed query leaves the previous list in place. Any error is
    ''' rethrown with the procedure name added.
    ''' </summary>
    Private Function Read_Auswertungen() As DataTable
        Dim cmGet As SqlCommand = New SqlCommand
        Dim dtGet As DataTable = New DataTable
        Dim daGet As SqlDataAdapter = New SqlDataAdapter(cmGet)

        cmGet.CommandText = "dbo.sp_Auswertung_Get_Auswertungen"
        cmGet.CommandType = CommandType.StoredProcedure
        cmGet.Connection = Globals.conn.scoDBConnection

        Try
            cmGet.Parameters.Add(New SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Globals.Mitarbeiternr))
            daGet.Fill(dtGet)
            ' Load_Treeview always takes Tables(0). Without the clear, a second load would add
            ' another table behind the first, and the tree would keep showing the old data.
            Auswertungen.Tables.Clear()
            Auswertungen.Tables.Add(dtGet)

        Catch exc As Exception
            Throw New Exception("clsAuswertung::" & cmGet.CommandText & "::Error occured." & exc.Message, exc)
        Finally
            cmGet.Dispose()
            daGet.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Works on a copy of the table inside a new DataSet, so the self-relation is added without
    ''' touching Auswertungen. The relation links each row to the row whose id equals its Parentid,
    ''' and GetChildRows in RecursivelyLoadTree follows it.
    ''' </summary>
    Private Sub Load_Treeview(ByVal oSourceData As DataSet, ByRef tree As TreeView)

        Dim oDataView As DataView
        Dim oDataTable As DataTable
        Dim oDataSet As DataSet

        If IsNothing(oSourceData) = False Then
            oDataView = oSourceData.Tables(0).DefaultView
            oDataTable = oDataView.Table
            oDataSet = New DataSet
            oDataSet.Tables.Add(oDataTable.Copy)

            If Not (oDataSet.Relations.Contains("SelfRefenceRelation")) Then
                oDataSet.Relations.Add("SelfRefenceRelation", _
                    oDataSet.Tables(0).Columns("id"), _
                    oDataSet.Tables(0).Columns("Parentid"))
            End If

            oDataTable.Dispose()
            oDataTable = Nothing

            Me.LoadTreeView(oDataSet, tree)

            oDataSet.Dispose()
            oDataSet = Nothing

        End If

    End Sub
    ''' <summary>
    ''' Nodes are appended to whatever the tree already holds. A row becomes a top-level node only
    ''' when Parentid is non-null and equal to 0. A row with a null Parentid has no parent through
    ''' the relation either, so it never appears in the tree.
    ''' </summary>
    Private Sub LoadTreeView( _
        ByVal oDS As DataSet, _
        ByRef oTreeview As TreeView)

        ' Start the load process with the first parent/child 
        Dim row As DataRow
        For Each row In oDS.Tables(0).Rows
            If row.IsNull("Parentid") = False Then
                ' The column value is an Object, so this comparison with 0 relies on late-bound
                ' conversion.
                If row("Parentid") = 0 Then
                    Dim oNode As TreeNode = New TreeNode
                    oNode.Text = row("Bezeichnung").ToString
                    ' Tag carries the report number as text, so the selected node can be mapped
                    ' back to a number.
                    oNode.Tag = row("auswertungnr").ToString
                    oNode.ToolTipText = row("Beschreibung").ToString
                    oNode.ImageIndex = 0
                    oNode.SelectedImageIndex = 0
                    oNode.StateImageIndex = 0
                    oTreeview.Nodes().Add(oNode)
                    Me.RecursivelyLoadTree(row, oNode)
                End If
            End If
        Next
        oDS.Dispose()
        oDS = Nothing
    End Sub

    ''' <summary>
    ''' Walks the relation depth-first: each child row gets a node under oNode and is then recursed
    ''' into. For example, a root with id 5 receives every row whose Parentid is 5, and each of
    ''' those receives its own children in turn.
    ''' </summary>
    Private Sub RecursivelyLoadTree( _
        ByVal oDataRow As DataRow, _
        ByRef oNode As TreeNode)

        Dim row As DataRow
        Dim dataRows As DataRow() = oDataRow.GetChildRows("SelfRefenceRelation")
        For Each row In dataRows
            Dim oChildNode As TreeNode = New TreeNode
            oChildNode.Text = row("Bezeichnung").ToString
            oChildNode.Tag = row("Auswertungnr").ToString
            ' Rows with Auswertungnr 0 get image index 0, the same as top-level nodes. Any other
            ' number gets image index 1.
            If row("Auswertungnr") = 0 Then
                oChildNode.ImageIndex = 0
                oChildNode.SelectedImageIndex = 0
                oChildNode.StateImageIndex = 0
                oChildNode.ToolTipText = row("Beschreibung").ToString
            Else
                oChildNode.ImageIndex = 1
                oChildNode.SelectedImageIndex = 1
                oChildNode.StateImageIndex = 1
                oChildNode.ToolTipText = row("Beschreibung").ToString
            End If
            oNode.Nodes().Add(oChildNode)
            Me.RecursivelyLoadTree(row, oChildNode)
        Next
    End Sub

    ''' <summary>
    ''' Loads the report record through SelectOne, then its parameter definitions, then this user's
    ''' saved sets. Any exception is swallowed and turned into False. If a later step fails, the
    ''' fields assigned before it keep their new values.
    ''' </summary>
    Public Function Get_Auswertung(ByVal Auswertungnr As Integer) As Boolean
        Try
            Auswertung.iAuswertungNr = New SqlTypes.SqlInt32(Auswertungnr)

            Auswertung.cpMainConnectionProvider = Globals.conn
            Auswertung.SelectOne()
            AuswertungParameter = Get_Auswertungsparameter(Auswertung.iAuswertungNr.Value)
            MitarbeiterAuswertungsparameter = Get_MAParameter(Auswertung.iAuswertungNr.Value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the rows for one report number. Errors are rethrown with the procedure name in the
    ''' message.
    ''' </summary>
    Public Function Get_Auswertungsparameter(ByVal Auswertungnr As Integer) As DataTable

        Dim cmLoad As SqlCommand = New SqlCommand
        Dim dtTempTable As DataTable = New DataTable
        Dim daLoad As SqlDataAdapter = New SqlDataAdapter(cmLoad)

        cmLoad.CommandText = "dbo.sp_rpt_get_auswertungparameter"
        cmLoad.CommandType = CommandType.StoredProcedure
        cmLoad.Connection = Globals.conn.scoDBConnection

        Try
            ' The integer is sent as a VarChar(50) parameter, so the procedure receives it as
            ' text.
            cmLoad.Parameters.Add(New SqlParameter("@Auswertungnr", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Auswertungnr))
            daLoad.Fill(dtTempTable)

            Return dtTempTable

        Catch exc As Exception
            Throw New Exception("frmAuswertung::" & cmLoad.CommandText & "::Error occured." & exc.Message, exc)
        Finally
            cmLoad.Dispose()
            daLoad.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs any named stored procedure with no parameters and returns the first result set filled
    ''' by the adapter.
    ''' </summary>
    Public Function get_rptparam_values(ByVal sp As String) As DataTable

        Dim cmLoad As SqlCommand = New SqlCommand
        Dim dtTempTable As DataTable = New DataTable
        Dim daLoad As SqlDataAdapter = New SqlDataAdapter(cmLoad)

        cmLoad.CommandText = sp
        cmLoad.CommandType = CommandType.StoredProcedure
        cmLoad.Connection = Globals.conn.scoDBConnection

        Try

            daLoad.Fill(dtTempTable)
            Return dtTempTable

        Catch exc As Exception
            Throw New Exception("frmAuswertung::" & cmLoad.CommandText & "::Error occured." & exc.Message, exc)
        Finally
            cmLoad.Dispose()
            daLoad.Dispose()
        End Try
    End Function

    Public Function Get_Auswertungsdaten(ByVal sql As String, ByVal sqlwhere As String, ByVal sqltype As String) As DataSet

        Dim cmLoad As SqlCommand = New SqlCommand
        Dim dsTempTable As DataSet = New DataSet
        Dim daLoad As SqlDataAdapter = New SqlDataAdapter(cmLoad)
        Select Case UCase(sqltype)
            Case "SQL"
                ' The appended text starts a new WHERE clause, so sql must not already contain
                ' one.
                If sqlwhere <> "" Then
                    sql += " where " + sqlwhere
                End If
            Case "VIEW"
                If sqlwhere <> "" Then
                    sql += " where " + sqlwhere
                End If

            Case "SP"
                cmLoad.CommandType = CommandType.StoredProcedure
                cmLoad.Parameters.Add(New SqlParameter("@sqlwhere", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, sqlwhere))

        End Select
        cmLoad.CommandText = sql
        cmLoad.Connection = Globals.conn.scoDBConnection
        Try
            daLoad.Fill(dsTempTable)
            Return dsTempTable

        Catch exc As Exception
            Throw New Exception("frmAuswertung::" & cmLoad.CommandText & "::Error occured." & exc.Message, exc)
        Finally
            cmLoad.Dispose()
            daLoad.Dispose()
        End Try
    End Function
    Public Function Get_Auswertungsdaten(ByVal sp As String, ByVal sqlwhere As String, ByVal txp As Boolean) As DataTable

        Dim scocdblocal As SqlConnection
        scocdblocal = New SqlConnection(Get_TXP_Connection())

        Dim cmLoad As SqlCommand = New SqlCommand
        Dim dtTemp As DataTable = New DataTable
        Dim daLoad As SqlDataAdapter = New SqlDataAdapter(cmLoad)

        cmLoad.CommandText = sp

        cmLoad.CommandType = CommandType.StoredProcedure

        cmLoad.Connection = scocdblocal
        ' SqlCommand.CommandTimeout is measured in seconds.
        cmLoad.CommandTimeout = 30000
        Try
            cmLoad.Parameters.Add(New SqlParameter("@sqlwhere", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, sqlwhere))
            daLoad.Fill(dtTemp)
            Return dtTemp

        Catch exc As Exception
            Throw New Exception("frmAuswertung::" & cmLoad.CommandText & "::Error occured." & exc.Message, exc)
        Finally
            scocdblocal.Close()
            cmLoad.Dispose()
            daLoad.Dispose()
            scocdblocal.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Copies every argument into the shared DB object, with Mitarbeiternr taken from Globals. It
    ''' then inserts inside an open and close on Globals.conn and reloads the parameter-set table so
    ''' the new entry appears.
    ''' </summary>
    Public Function Save_MAParameter(ByVal auswertungnr As Integer, ByVal Bezeichnung As String, _
            ByVal Parameter As String, ByVal Titel1 As String, ByVal Titel2 As String, ByVal PrintParam As Boolean, ByVal sqlwhere As String)
        Mitarbeiter_Auswerungsparameter.cpMainConnectionProvider = Globals.conn
        Mitarbeiter_Auswerungsparameter.iAuswertungnr = New SqlTypes.SqlInt32(auswertungnr)
        Mitarbeiter_Auswerungsparameter.iMitarbeiternr = New SqlTypes.SqlInt32(Globals.Mitarbeiternr)
        Mitarbeiter_Auswerungsparameter.sBeschreibung = New SqlTypes.SqlString(Bezeichnung)
        Mitarbeiter_Auswerungsparameter.sParameterdaten = New SqlTypes.SqlString(Parameter)
        Mitarbeiter_Auswerungsparameter.sTitelzeile1 = New SqlTypes.SqlString(Titel1)
        Mitarbeiter_Auswerungsparameter.sTitelzeile2 = New SqlTypes.SqlString(Titel2)
        Mitarbeiter_Auswerungsparameter.sSQLWhere = New SqlTypes.SqlString(sqlwhere)
        ' Maps the .NET Boolean onto an SqlBoolean for the DB object.
        If PrintParam = True Then
            Mitarbeiter_Auswerungsparameter.bParamPrint = New SqlTypes.SqlBoolean(True)
        Else
            Mitarbeiter_Auswerungsparameter.bParamPrint = New SqlTypes.SqlBoolean(False)
        End If

        Globals.conn.OpenConnection()
        Mitarbeiter_Auswerungsparameter.Insert()
        Globals.conn.CloseConnection(True)
        MitarbeiterAuswertungsparameter = Get_MAParameter(auswertungnr)
    End Function

    ''' <summary>
    ''' Filters on both the current Globals.Mitarbeiternr and the given report, so each user sees
    ''' only their own saved sets.
    ''' </summary>
    Public Function Get_MAParameter(ByVal Auswertungnr As Integer) As DataTable

        Dim cmLoad As SqlCommand = New SqlCommand
        Dim dtTempTable As DataTable = New DataTable
        Dim daLoad As SqlDataAdapter = New SqlDataAdapter(cmLoad)

        cmLoad.CommandText = "dbo.sp_mitarbeiter_auswertungparamter_selectall"
        cmLoad.CommandType = CommandType.StoredProcedure
        cmLoad.Connection = Globals.conn.scoDBConnection

        Try
            cmLoad.Parameters.Add(New SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Globals.Mitarbeiternr))
            cmLoad.Parameters.Add(New SqlParameter("@Auswertungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Auswertungnr))
            daLoad.Fill(dtTempTable)

            Return dtTempTable

        Catch exc As Exception
            Throw New Exception("frmAuswertung::" & cmLoad.CommandText & "::Error occured." & exc.Message, exc)
        Finally
            cmLoad.Dispose()
            daLoad.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Deletes by parameter-set number, then reloads using Auswertung.iAuswertungNr. Get_Auswertung
    ''' must therefore have run first; otherwise reading .Value from a null SqlInt32 throws.
    ''' </summary>
    Public Function Delete_Parameter(ByVal AuswertungParameterNr As Integer)
        Mitarbeiter_Auswerungsparameter.iMitarbeiter_AuswertungsparameterNr = New SqlTypes.SqlInt32(AuswertungParameterNr)
        Mitarbeiter_Auswerungsparameter.cpMainConnectionProvider = Globals.conn
        Globals.conn.OpenConnection()
        Mitarbeiter_Auswerungsparameter.Delete()
        Globals.conn.CloseConnection(True)
        MitarbeiterAuswertungsparameter = Get_MAParameter(Auswertung.iAuswertungNr.Value)
    End Function
    ''' <summary>
    ''' Verbindung zur TXP-Datenbank: hier dieselbe Datenbank wie die des Programms.
    ''' </summary>
    Private Function Get_TXP_Connection() As String
        ' Returns the shared string unchanged, so it must be assigned before the
        ' connection-opening overload of Get_Auswertungsdaten runs.
        Return Globals.sConnectionString
    End Function
End Class
End Namespace
