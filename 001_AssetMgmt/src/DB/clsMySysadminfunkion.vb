' Builds a TreeView menu from a hierarchical stored-procedure result. SelectHierarchy calls the
' tree procedure with the employee and client numbers taken from Globals.clsmitarbeiter, using the
' same connection, transaction and error-code handling as the other data classes. LoadTreeMenu
' binds a fresh instance to Globals.conn, walks the rows in order and adds each row with ParentID
' 0 as a top-level node. Every other row goes under a node already stored in a Collection keyed by
' sysadminfnktnr. Rows must therefore arrive with each parent before its children.
Imports System.Windows.Forms
Imports AssetMgmt.DB

Namespace db
Public Class clsMySysadminfunkion
    Inherits clsSysadminfunktion
    Public Overloads Function SelectHierarchy() As DataTable
        Dim oCommand As SqlClient.SqlCommand
        oCommand = New SqlClient.SqlCommand
        oCommand.CommandText = "dbo.[sp_get_sysadmin_tree]"
        oCommand.CommandType = CommandType.StoredProcedure

        Dim otblSysadminfunkion As DataTable
        otblSysadminfunkion = New DataTable("sysadminfunktion")

        Dim oDataAdapter As New SqlClient.SqlDataAdapter(oCommand)

        'Kopplung mit der Connection
        oCommand.Connection = m_scoMainConnection

        Try
            'Parameters
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))
            ' Root is always passed as 0 and language as 1; only the employee and client numbers
            ' vary between calls.
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@iroot", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, 0))
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@isprache", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, 1))
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@imandant", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMandantnr.Value))

            'Output 
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Connection oeffnen oder aktivieren, bei lokaler conn öffnen
            If (m_bMainConnectionIsCreatedLocal) Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            oDataAdapter.Fill(otblSysadminfunkion)

            ' Taken after Fill, once the procedure has finished and its output value is available.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Return Wert prüfen
            'kein Fehler   : m_iErrorCode=0
            'Fehler bei Einfügen : m_iErrorCode<>0
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_sysadminfunktion_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            'Rückgabewert
            Return otblSysadminfunkion

        Catch Excpt As Exception
            ' Wraps every failure, including the nonzero-code exception above, and appends the
            ' inner message to the outer text.
            Throw New Exception("clsSysadminfunktion::SelectAll::Error occured." & Excpt.Message, Excpt)

        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Nodes are appended to otv without clearing it, so a second call adds the whole tree again.
    ''' </summary>
    Public Sub LoadTreeMenu(ByVal otv As TreeView)
        Dim oMy As clsMySysadminfunkion
        Dim oTable As DataTable
        Dim row As Integer
        Dim oNodeCollection As Collection
        Dim oNode As TreeNode, oParentNode As TreeNode
        Dim mycol As New Collection

        oNodeCollection = Nothing
        oNodeCollection = New Collection
        ' A separate instance bound to the global connection provider does the query, so this
        ' object's own connection settings play no part.
        oMy = New clsMySysadminfunkion
        oMy.cpMainConnectionProvider = Globals.conn
        oTable = oMy.SelectHierarchy()
        For row = 0 To oTable.Rows.Count - 1

            If oTable.Rows(row).Item("ParentID") = 0 Then
                oNode = otv.Nodes.Add(oTable.Rows(row).Item("bezeichnung"))
                With oNode
                    ' Top-level Tags hold the raw column value, while child Tags hold its string
                    ' form, so code that reads Tag sees different types on different levels.
                    .Tag = oTable.Rows(row).Item("sysadminfnktnr")
                    .ImageIndex = oTable.Rows(row).Item("ImageIndex")
                    .SelectedImageIndex = oTable.Rows(row).Item("ImageIndexOpen")
                End With
                Try
                    ' Collection.Add throws on a duplicate key; the node has already been added to
                    ' the tree by then, so it stays visible but cannot act as a parent.
                    mycol.Add(oNode, CType(oTable.Rows(row).Item("sysadminfnktnr"), String), Nothing, Nothing)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try

            Else
                Try
                    ' Throws if the parent key has not been stored yet. Rows (5, parent 0) then
                    ' (7, parent 5) put 7 under 5; in reverse order 7 fails here, a message box is
                    ' shown and the row is skipped.
                    oParentNode = CType(mycol.Item(CType(oTable.Rows(row).Item("ParentID"), String)), TreeNode)
                    oNode = oParentNode.Nodes.Add(CType(oTable.Rows(row).Item("bezeichnung"), String))

                    With oNode
                        .Tag = CType(oTable.Rows(row).Item("sysadminfnktnr"), String)
                        .ImageIndex = oTable.Rows(row).Item("ImageIndex")
                        .SelectedImageIndex = oTable.Rows(row).Item("ImageIndexOpen")
                    End With

                    ' Registered so that later rows naming this node as their parent can find it.
                    mycol.Add(oNode, CType(oTable.Rows(row).Item("sysadminfnktnr"), String), Nothing, Nothing)

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End If


        Next
    End Sub
End Class
End Namespace
