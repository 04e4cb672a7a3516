Imports System.Drawing.Printing

Namespace Utils
''' <summary>
''' Formular-Sicherheit: Rechte der Rollen des angemeldeten Mitarbeiters (Mitarbeiter -> Funktionsgruppe ->
''' Rolle -> Rolle_SecurityObject -> SecurityObject) auf Controls, Menü- und Toolbar-Einträge anwenden,
''' Formulare sperren, Objekte erfassen (Objekt-Lister) und das Formular drucken.
''' Dieselbe Datei wird in AssetMgmt und _FRReporting übersetzt; die Objekte liefern MyFormControls und
''' ControlsCollection aus _FRReporting.
''' </summary>
Public Class MySecurity
#If TARGET = "winexe" Then
    Private m_ToolTips As New QUAVAREL.VV.Utils.clsToolTips

    'AssetMgmt: angemeldeter Mitarbeiter (in _FRReporting ist es Globals.Mitarbeiternr)
    Private ReadOnly Property Mitarbeiternr As Integer
        Get
            Return Globals.clsmitarbeiter.iMitarbeiternr.Value
        End Get
    End Property
#End If

    'Was Set_Form_Security ausgeblendet oder gesperrt hat, mit dem eigenen Wert davor (Objekt, Eigenschaft, Wert)
    Private m_Vorher As New List(Of Object())

    ''' <summary>
    ''' Die Einschränkungen aller Mitarbeiter werden einmal als Tabelle "Security" in Globals.SecurityDaten geladen.
    ''' Die Rechte der Rollen addieren sich: ein Objekt ist ausgeblendet bzw. gesperrt, wenn jede aktive Rolle des
    ''' Mitarbeiters es so einschränkt (invisible sperrt auch). Ein neuer Aufruf (Neu anmelden) stellt zuerst
    ''' her, was ein früherer ausgeblendet oder gesperrt hat, und wendet dann die Rechte des jetzt angemeldeten an.
    ''' </summary>
    Public Sub Set_Form_Security(ByVal frm As Form)
        For i As Integer = m_Vorher.Count - 1 To 0 Step -1
            CallByName(m_Vorher(i)(0), m_Vorher(i)(1), CallType.Let, m_Vorher(i)(2))
        Next
        m_Vorher.Clear()
        If Not SecurityDaten.Tables.Contains("Security") Then
            Dim da As New SqlClient.SqlDataAdapter(
                "select mf.mitarbeiternr, o.SecurityForm, coalesce(o.SecurityObject, '') as SecurityObject, coalesce(o.SecurityObjectItem, '') as SecurityObjectItem, " &
                "min(case when rs.[readonly] = 1 or rs.invisible = 1 then 1 else 0 end) as bReadonly, min(case when rs.invisible = 1 then 1 else 0 end) as bInvisible " &
                "from mitarbeiter_funktionsgruppe mf join funktionsgruppe fg on fg.funktionsgruppenr = mf.funktionsgruppenr " &
                "join funktionsgruppe_rolle fr on fr.funktionsgruppenr = mf.funktionsgruppenr join rolle r on r.rollenr = fr.rollenr cross join SecurityObject o " &
                "left join Rolle_SecurityObject rs on rs.rollenr = fr.rollenr and rs.securityobjectnr = o.SecurityObjectNr and rs.aktiv = 1 " &
                "where mf.aktiv = 1 and fg.aktiv = 1 and fr.aktiv = 1 and r.aktiv = 1 and o.Aktiv = 1 " &
                "and o.SecurityObjectNr in (select securityobjectnr from Rolle_SecurityObject where aktiv = 1) " &
                "group by mf.mitarbeiternr, o.SecurityForm, o.SecurityObject, o.SecurityObjectItem", sConnectionString)
            da.Fill(SecurityDaten, "Security")
        End If
        Dim dv As New DataView(SecurityDaten.Tables("Security"), "mitarbeiternr = " & Mitarbeiternr & " and SecurityForm = '" & frm.Name & "'", "", DataViewRowState.CurrentRows)
        If dv.Count > 0 Then
            Dim objekte As List(Of Global._FRReporting.Utils.MyFormControls) = Get_Objekte(frm)
            For Each r As DataRowView In dv
                For Each o As Global._FRReporting.Utils.MyFormControls In objekte
                    If UCase(o.MySecurityObject) = UCase(r("SecurityObject")) And UCase(o.MySecurityObjectItem) = UCase(r("SecurityObjectItem")) Then
                        If CBool(r("bInvisible")) Then Setzen(o.MyControl, "Visible", False, True)
                        If CBool(r("bReadonly")) Then Sperren(o.MyControl, True)
                    End If
                Next
            Next
        End If
#If TARGET = "winexe" Then
        'Tooltips anzeigen, bei offenem Tooltip-Editor in den Bearbeitungsmodus (ohne Tooltip-Daten keine Tooltips)
        Try
            If Globals.Set_ToolTips Then
                m_ToolTips.Edit_ToolTips(frm, Nothing)
            Else
                m_ToolTips.Set_ToolTips(frm)
            End If
        Catch
        End Try
#End If
    End Sub

    ''' <summary>
    ''' Sperrt alle Eingabe-Controls; Speichern-Buttons und Toolbars blenden die Aufrufer selbst aus.
    ''' </summary>
    Public Sub Set_Form_Readonly(ByVal frm As Form)
        Dim cc As New Global._FRReporting.Utils.ControlsCollection(frm)
        For Each ctl As Control In cc.Controls
            If TypeOf ctl Is TextBoxBase Or TypeOf ctl Is ComboBox Or TypeOf ctl Is CheckBox Or TypeOf ctl Is RadioButton Or
               TypeOf ctl Is DateTimePicker Or TypeOf ctl Is NumericUpDown Or TypeOf ctl Is C1.Win.C1TrueDBGrid.C1TrueDBGrid Then
                Sperren(ctl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Objekt-Lister: erfasst alle Controls und Menü-/Toolbar-Einträge des Formulars als SecurityObject.
    ''' </summary>
    Public Sub List_Form_Controls(ByVal frm As Form)
#If TARGET = "winexe" Then
        'MyFormControls schreibt über Verbindung und Mitarbeiter von _FRReporting
        Dim fr As New Global._FRReporting._FRReporting
        fr.ConnectionString = sConnectionString
        fr.Mitarbeiternr = Mitarbeiternr
#End If
        For Each o As Global._FRReporting.Utils.MyFormControls In Get_Objekte(frm)
            o.Write_Object_to_DB()
        Next
    End Sub

    ''' <summary>
    ''' Druckt ein Bild des Formulars auf den Standarddrucker; ein Fehler wird gemeldet.
    ''' </summary>
    Public Sub Print_Screen(ByVal frm As Form)
        Dim bild As New Bitmap(frm.Width, frm.Height)
        frm.DrawToBitmap(bild, New Rectangle(0, 0, frm.Width, frm.Height))
        Dim pd As New PrintDocument
        pd.DocumentName = frm.Text
        AddHandler pd.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                     Dim f As Double = Math.Min(1, Math.Min(e.MarginBounds.Width / bild.Width, e.MarginBounds.Height / bild.Height))
                                     e.Graphics.DrawImage(bild, e.MarginBounds.X, e.MarginBounds.Y, CInt(bild.Width * f), CInt(bild.Height * f))
                                 End Sub
        Try
            pd.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            pd.Dispose()
            bild.Dispose()
        End Try
    End Sub

    'Controls (Objekt = Name, Item = "") und Einträge von Menüs, Toolbars und Kontextmenüs (Objekt = Leiste, Item = Name)
    Private Function Get_Objekte(ByVal frm As Form) As List(Of Global._FRReporting.Utils.MyFormControls)
        Dim l As New List(Of Global._FRReporting.Utils.MyFormControls)
        Dim leisten As New List(Of ToolStrip)
        If frm.ContextMenuStrip IsNot Nothing Then leisten.Add(frm.ContextMenuStrip)
        Dim cc As New Global._FRReporting.Utils.ControlsCollection(frm)
        For Each ctl As Control In cc.Controls
            If ctl.Name <> "" Then l.Add(New Global._FRReporting.Utils.MyFormControls(ctl, frm.Name, ctl.GetType.Name, ctl.Name, ""))
            If TypeOf ctl Is ToolStrip Then leisten.Add(ctl)
            If ctl.ContextMenuStrip IsNot Nothing AndAlso Not leisten.Contains(ctl.ContextMenuStrip) Then leisten.Add(ctl.ContextMenuStrip)
        Next
        For Each ts As ToolStrip In leisten
            Add_Items(l, frm.Name, ts.Name, ts.Items, 1)
        Next
        Return l
    End Function

    Private Sub Add_Items(ByVal l As List(Of Global._FRReporting.Utils.MyFormControls), ByVal sForm As String, ByVal sLeiste As String, ByVal items As ToolStripItemCollection, ByVal iLevel As Integer)
        For Each it As ToolStripItem In items
            If it.Name <> "" Then l.Add(New Global._FRReporting.Utils.MyFormControls(it, sForm, it.GetType.Name, sLeiste, it.Name, iLevel))
            If TypeOf it Is ToolStripDropDownItem Then Add_Items(l, sForm, sLeiste, CType(it, ToolStripDropDownItem).DropDownItems, iLevel + 1)
        Next
    End Sub

    Private Sub Sperren(ByVal obj As Object, Optional ByVal bMerken As Boolean = False)
        If TypeOf obj Is TextBoxBase Then
            Setzen(obj, "ReadOnly", True, bMerken)
        ElseIf TypeOf obj Is C1.Win.C1TrueDBGrid.C1TrueDBGrid Then
            Setzen(obj, "AllowUpdate", False, bMerken)
        Else
            Setzen(obj, "Enabled", False, bMerken)
        End If
    End Sub

    'Mit bMerken kommt der Wert davor in m_Vorher (Menü-/Toolbar-Einträge: Available, der eigene Wert von Visible)
    Private Sub Setzen(ByVal obj As Object, ByVal sEigenschaft As String, ByVal bWert As Boolean, ByVal bMerken As Boolean)
        If bMerken Then m_Vorher.Add({obj, sEigenschaft, CallByName(obj, If(sEigenschaft = "Visible" AndAlso TypeOf obj Is ToolStripItem, "Available", sEigenschaft), CallType.Get)})
        CallByName(obj, sEigenschaft, CallType.Let, bWert)
    End Sub
End Class
End Namespace
