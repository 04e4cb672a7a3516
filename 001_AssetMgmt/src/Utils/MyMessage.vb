' Shows program messages in a custom dialog instead of MsgBox. Get_Meldungstext looks up a message
' text by number in a DataView filled from DB.clsMeldungstexte, and the Show methods fill "#1" and
' "#2" placeholders, choose the buttons and icon, and return the user's choice as a MsgBoxResult.
' All show paths go through ShowMyDialog, which builds and disposes one frmMsgBox per call. The
' DataView lives for the whole MyMessage instance, so one database read serves later lookups until
' dispose is called.
Namespace Utils

Public Class MyMessage
    ''' <summary>
    ''' Cache of the message table, loaded on first lookup and kept until dispose.
    ''' </summary>
    Dim meldungstexte As DataView

    Sub New()
        meldungstexte = New DataView
    End Sub

    Sub dispose()
        meldungstexte.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the third column of the row whose meldungstextnr equals i, or an empty string when
    ''' no row matches.
    ''' </summary>
    Function Get_Meldungstext(ByVal i As Integer) As String
        Dim db As New DB.clsMeldungstexte

        db.cpMainConnectionProvider = conn
        ' Reloads only while the view is empty, so an empty table is queried again on every call.
        If meldungstexte.Count = 0 Then
            meldungstexte.Table = db.SelectAll
        End If
        ' Find searches the current sort key, so the sort must be set before the lookup.
        meldungstexte.Sort = "meldungstextnr"
        Dim idx As Integer

        ' Find returns -1 when no row matches, and Item(-1) then throws into the Catch below.
        idx = meldungstexte.Find(i)
        Dim meldungstext As String

        Try
            meldungstext = CStr(meldungstexte.Item(idx).Item(2))
        Catch
            meldungstext = ""
        End Try
        db.Dispose()
        Return meldungstext
    End Function

    Function show_standardmessage(ByVal i As Integer, ByVal typ As MsgBoxStyle) As Integer
        ShowMyDialog(Get_Meldungstext(i), typ, MsgBoxStyle.OkOnly)
    End Function

    Function Show_MessageYesNo(ByVal i As Integer) As MsgBoxResult

        Return ShowMyDialog(Get_Meldungstext(i), MsgBoxStyle.Question, MsgBoxStyle.YesNo)

    End Function
    ''' <summary>
    ''' Fills the placeholders in order, so "#1 of #2" with Text1 "3" and Text2 "5" becomes "3 of
    ''' 5"; a "#2" inside Text1 is also replaced in the second step.
    ''' </summary>
    Function show_standardmessage_ReplaceText(ByVal i As Integer, ByVal typ As MsgBoxStyle, ByVal Text1 As String, ByVal Text2 As String) As Integer
        Dim txt As String


        txt = Get_Meldungstext(i)

        txt = txt.Replace("#1", Text1)
        txt = txt.Replace("#2", Text2)

        Return ShowMyDialog(txt, typ, MsgBoxStyle.OkOnly)
    End Function

    Function show_MessageYesNo_ReplaceText(ByVal i As Integer, ByVal Text1 As String, ByVal Text2 As String) As MsgBoxResult
        Dim txt As String


        txt = Get_Meldungstext(i)

        txt = txt.Replace("#1", Text1)
        txt = txt.Replace("#2", Text2)

        Return ShowMyDialog(txt, MsgBoxStyle.Question, MsgBoxStyle.YesNo)

    End Function


    Function ReplaceTextinMSG(ByVal OrgText As String, ByVal Text1 As String, ByVal Text2 As String) As String
        OrgText = OrgText.Replace("#1", Text1)
        OrgText = OrgText.Replace("#2", Text2)
        Return OrgText
    End Function

    Function Show_MessageYesNoCancel(ByVal i As Integer) As MsgBoxResult

        Return ShowMyDialog(Get_Meldungstext(i), MsgBoxStyle.Question, MsgBoxStyle.YesNoCancel)

    End Function

    Function ShowMyDialog(ByVal msgtext As String, ByVal ImageStyle As MsgBoxStyle, ByVal Buttons As MsgBoxStyle) As MsgBoxResult
        Dim dlg As New frmMsgBox


        ' Hides every button first, so that only the ones the Select enables are shown; any other
        ' Buttons value leaves all four hidden.
        dlg.btnno.Visible = False
        dlg.btnAbbruch.Visible = False
        dlg.btnYes.Visible = False
        dlg.btnOK.Visible = False



        Select Case Buttons
            Case MsgBoxStyle.OkCancel
                dlg.btnOK.Visible = True
                dlg.btnAbbruch.Visible = True

            Case MsgBoxStyle.YesNo
                dlg.btnYes.Visible = True
                dlg.btnno.Visible = True

            Case MsgBoxStyle.YesNoCancel
                dlg.btnYes.Visible = True
                dlg.btnno.Visible = True
                dlg.btnAbbruch.Visible = True

            Case MsgBoxStyle.OkOnly
                dlg.btnOK.Visible = True

        End Select

        ' Clears the icons the same way, so at most one of them is shown.
        dlg.imgCritical.Visible = False
        dlg.imgExclamation.Visible = False
        dlg.imgInformation.Visible = False
        dlg.imgQuestion.Visible = False

        Select Case ImageStyle
            Case MsgBoxStyle.Critical
                dlg.imgCritical.Visible = True

            Case MsgBoxStyle.Exclamation
                dlg.imgExclamation.Visible = True

            Case MsgBoxStyle.Information
                dlg.imgInformation.Visible = True

            Case MsgBoxStyle.Question
                dlg.imgQuestion.Visible = True
        End Select

        dlg.txtmsg.Text = msgtext

        ' ShowDialog blocks until the form closes, and res is read before Dispose so the result
        ' survives.
        Dim res As System.Windows.Forms.DialogResult = dlg.ShowDialog()
        dlg.Dispose()

        Select Case res

            ' Cancel and Abort both map to MsgBoxResult.Cancel, so callers cannot tell the two
            ' apart.
            Case System.Windows.Forms.DialogResult.Cancel, System.Windows.Forms.DialogResult.Abort
                Return MsgBoxResult.Cancel

            Case System.Windows.Forms.DialogResult.No
                Return MsgBoxResult.No

            Case System.Windows.Forms.DialogResult.Yes
                Return MsgBoxResult.Yes

            Case System.Windows.Forms.DialogResult.OK
                Return MsgBoxResult.Ok

        End Select


    End Function
End Class


End Namespace
