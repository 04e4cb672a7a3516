''' <summary>
''' Holds the connection string, staff number and temp file path for the reporting code, and copies
''' each one into shared settings whenever it changes. ReportSelect and DefaultReport both open the
''' report selection form as an MDI child. DefaultReport also uses FindNode to select a report by
''' number, fills the first filter row, shows the report and closes the form.
''' </summary>
Public Class _FRReporting
    Private m_connectionstring As String
    Private m_Mitarbeiternr As Integer
    Private m_TempFilePath As String
    Public Property ConnectionString() As String
        Get
            Return m_connectionstring
        End Get
        Set(ByVal value As String)
            ' Copies only on change. Because VB treats a Nothing string as equal to "", assigning
            ' "" to a fresh instance leaves sConnectionString and conn untouched.
            If m_connectionstring <> value Then
                m_connectionstring = value
                sConnectionString = m_connectionstring
                conn.sConnectionString = m_connectionstring
            End If
        End Set
    End Property
    Public Property Mitarbeiternr() As Integer
        Get
            Return m_Mitarbeiternr
        End Get
        Set(ByVal value As Integer)
            ' The field starts at 0, so setting 0 never writes Globals.Mitarbeiternr.
            If m_Mitarbeiternr <> value Then
                m_Mitarbeiternr = value
                Globals.Mitarbeiternr = m_Mitarbeiternr
            End If
        End Set
    End Property
    Public Property TempFilePath() As String
        Get
            Return m_TempFilePath
        End Get
        Set(ByVal value As String)
            If m_TempFilePath <> value Then
                m_TempFilePath = value
                Globals.TmpFilepath = m_TempFilePath
            End If
        End Set
    End Property
    Public Function ReportSelect(ByVal Parentform As Windows.Forms.Form)
        Dim mytest As New FrmReportSelect
        mytest.MdiParent = Parentform
        mytest.Show()
    End Function
    Public Function DefaultReport(auswertungnr As Integer, param As String, ParamValue As String, Optional ByVal Parent As Object = Nothing)
        Dim Reportdefault As New FrmReportSelect
        Reportdefault.MdiParent = Parent
        Reportdefault.Show
        ' If no node's Tag equals auswertungnr, FindNode returns Nothing and the tree has no
        ' selection when showreport runs.
        Reportdefault.TreeAuswertungen.SelectedNode = FindNode(Reportdefault.TreeAuswertungen.Nodes, auswertungnr, "")
        Reportdefault.cbparam1.Text = param
        Reportdefault.cbop1.Text = "="
        Reportdefault.cbvalue1.Text = ParamValue
        Reportdefault.showreport
        Reportdefault.Close
    End Function

    ''' <summary>
    ''' Searches depth-first, checking each node before its children. With top nodes tagged 1
    ''' (children 5 and 7) and 2, a search for 7 visits 1, 5 and 7 and returns without reaching 2.
    ''' Tag is compared late-bound to SearchVal, so a Tag that cannot convert to a number raises an
    ''' exception.
    ''' </summary>
    Public Function FindNode(ByVal _nodeCollection As TreeNodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As TreeNode

        'Look for the node at the Current level of TreeNodes
        For Each FoundNode As TreeNode In _nodeCollection
            If FoundNode.Tag = SearchVal Then Return FoundNode

            'If that new node has children, look for our node within them
            Dim SearchFoundNode As TreeNode = FindNode(FoundNode.Nodes, SearchVal, SearchString)

            If SearchFoundNode IsNot Nothing Then Return SearchFoundNode
        Next

        'At this point our TreeNode was not found, do whatever is appropriate
        Return Nothing
    End Function

End Class
