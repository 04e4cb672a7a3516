Namespace QUAVAREL.VV.Utils
    Public Class clsToolTips
        ''' <summary>
        ''' One ToolTip serves every control handled here. Its Tag holds the form name that the
        ''' Popup handler passes on in edit mode.
        ''' </summary>
        Public WithEvents MyTooltip As New ToolTip
        ''' <summary>
        ''' Refers to the data set held in Globals, so a load done by Load_Data is visible wherever
        ''' that set is used.
        ''' </summary>
        Dim ToolTipData As DataSet = Globals.ToolTipDaten
        Dim connection As New SqlClient.SqlConnection
        Dim da As New SqlClient.SqlDataAdapter("", connection)
        Dim l As New List(Of Control)
        Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

        ''' <summary>
        ''' In edit mode each matched control gets the key "form|control" as its tooltip text. The
        ''' Popup handler then sends form and control name to evh.Edit_Tooltip.
        ''' </summary>
        Public Function Edit_ToolTips(ByRef frm As Form, ByRef ctlcol As Collection)
            Dim c As Control
            Load_Data()
            l.Clear()
            ' The key "*" matches every control with a non-empty name, because the empty part
            ' after the star equals an empty substring.
            GetControl(frm, "*", l)
            For Each c In l
                Try
                    MyTooltip.SetToolTip(c, frm.Name & "|" & c.Name)
                    MyTooltip.Tag = frm.Name
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
        End Function

        Private Sub MyTooltip_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles MyTooltip.Popup
            evh.Edit_Tooltip(MyTooltip.Tag, e.AssociatedControl.Name)
        End Sub

        ''' <summary>
        ''' Applies active texts for this form plus rows whose form name is 'Allgemein', which apply
        ''' to every form. A Controlname with a leading or trailing star can cover several controls,
        ''' and failures on single controls are ignored.
        ''' </summary>
        Public Function Set_ToolTips(ByRef frm As Form)
            Dim c As Control
            Dim dvr As DataRowView
            Dim dv As DataView
            Load_Data()
            If ToolTipData.Tables.Count < 1 Then Exit Function
            MyTooltip.IsBalloon = True
            MyTooltip.UseFading = True
            MyTooltip.UseAnimation = True
            dv = New DataView(ToolTipData.Tables(0), "Aktiv = 1 and (Formularname='" & frm.Name & "' or Formularname='Allgemein')", "", DataViewRowState.CurrentRows)
            For Each dvr In dv
                l.Clear()
                GetControl(frm, dvr.Item("Controlname"), l)
                Try
                    For Each c In l
                        Try

                            MyTooltip.SetToolTip(c, dvr.Item("ToolTip"))
                        Catch
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Next
        End Function

        ''' <summary>
        ''' Loads from the stored procedure only while the shared set has no tables, so later calls
        ''' return at once. A copy of the loaded table also goes to Globals.SecurityDaten. Load
        ''' errors are swallowed and leave the set empty, so Set_ToolTips exits early.
        ''' </summary>
        Private Sub Load_Data()
            Dim command As New SqlClient.SqlCommand

            Try
                If ToolTipData.Tables.Count < 1 Then
                    ToolTipData.Tables.Clear()
                Else
                    Exit Sub
                End If
            Catch ex As Exception
            End Try


            ToolTipData.Tables.Clear()
            command.CommandText = "dbo.my_tooltip_get_data"
            command.CommandType = CommandType.StoredProcedure
            command.Connection = connection

            Try
                connection.ConnectionString = Globals.sConnectionString
                connection.Open()
                da.SelectCommand = command
                da.Fill(ToolTipData, "Tooltips")
                Globals.SecurityDaten.Tables.Add(ToolTipData.Tables(0).Copy)
            Catch ex As Exception
            Finally
                connection.Close()
                da.Dispose()
                command.Dispose()
            End Try

        End Sub

        ''' <summary>
        ''' Walks the control tree depth-first and appends each control whose name matches Key,
        ''' ignoring case. "*ok" matches names ending in ok such as cmdOK, "btn*" names starting
        ''' with btn such as btnSave, any other key only the exact name, and Nothing every control.
        ''' Names shorter than Key are skipped, keeping the Substring calls in range. With
        ''' ReturnAtFirstElement, later children are not searched after a top-level match, though
        ''' siblings are still compared. Returns True when L holds any control, including earlier
        ''' ones.
        ''' </summary>
        Private Function GetControl(BaseControl As Control, Key As String, ByRef L As List(Of Control), Optional ReturnAtFirstElement As Boolean = False) As Boolean
            If L Is Nothing Then L = New List(Of Control)
            Dim _ReturnFirst As Boolean = False
            Dim _CatchOK As Boolean = False
            If Not Key Is Nothing Then Key = Key.ToLower

            If BaseControl.HasChildren Then
                For Each c As Control In BaseControl.Controls
                    _CatchOK = False
                    If Key Is Nothing Then
                        _CatchOK = True
                    Else
                        If c.Name.Length >= Key.Length Then
                            Key = Key.ToLower           'Damit die vergleichswerte immer klein sind

                            ' *Button
                            ' prüft, ob der Name von Hinten gleich des Keys ist   (Rechts, beginnen)
                            If Key.StartsWith("*") Then
                                'Vorne ist Wildcard
                                If Key.Substring(1) = c.Name.ToLower.Substring(c.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                                    _CatchOK = True
                                End If

                                ' Button*
                                ' prüft, ob der Name von Vorne gleich des Keys ist   (Links, beginnen)
                            ElseIf Key.EndsWith("*") Then
                                'Hinten ist Wildcard
                                If Key.Substring(0, Key.Length - 1) = c.Name.ToLower.Substring(0, Key.Length - 1) Then
                                    _CatchOK = True
                                End If
                            Else
                                'Weder noch
                                If Key = c.Name.ToLower Then
                                    _CatchOK = True
                                End If
                            End If
                        End If
                    End If

                    If _CatchOK = True Then
                        L.Add(c)
                        If ReturnAtFirstElement = True Then _ReturnFirst = True
                    End If

                    If _ReturnFirst = False Then
                        GetControl(c, Key, L)
                    End If
                Next
            End If
            If L.Count - 1 > -1 Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
