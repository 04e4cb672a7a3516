''' <summary>
''' Offers the allowed follow-up states of a test step in a combo box, based on the status master
''' table loaded once when the object is created. The rows offered depend on the current status.
''' </summary>
Public Class clsStatus
    Private stammdaten As New db.clsStammdaten
    Private Status As New DataTable
    Public Sub New()
        Status = stammdaten.Get_Stammdaten("PruefSchrittStatus", "Beschreibung")
    End Sub
    Public Function Get_Mögliche_Status(ByVal aktuellerStatus As Integer, ByRef cbbox As ComboBox) As DataTable
        Dim dt As New DataTable
        ' Copy followed by `Rows.Clear` keeps only the column layout, so the rows that are added
        ' match the source table.
        dt = Status.Copy
        dt.Rows.Clear()
        Select Case aktuellerStatus
            ' From status 1 or 2, states 1, 2 and 3 are offered; status 3 or any other value
            ' leaves the list empty.
            Case 1, 2
                For Each dr As DataRow In Status.Rows
                    If dr(0) = 1 Then addrow(dt, dr)
                    If dr(0) = 2 Then addrow(dt, dr)
                    If dr(0) = 3 Then addrow(dt, dr)

                Next
            Case 3
        End Select
        cbbox.DataSource = Nothing
        cbbox.DataSource = dt
        cbbox.DisplayMember = "Bezeichnung"
        cbbox.ValueMember = "pruefschrittstatusnr"
        ' Preselects the current status, which is only among the offered values when that status
        ' is 1 or 2.
        cbbox.SelectedValue = aktuellerStatus
        Return dt
    End Function
    ''' <summary>
    ''' Copies values by column name, so the source row must contain every column of `dt`.
    ''' </summary>
    Public Sub addrow(ByRef dt As DataTable, ByVal dr As DataRow)
        Dim row As DataRow
        row = dt.NewRow
        For Each dc As DataColumn In dt.Columns
            row(dc.ColumnName) = dr(dc.ColumnName)
        Next
        dt.Rows.Add(row)

    End Sub

End Class
