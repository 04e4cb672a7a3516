''' <summary>
''' Dialog for creating or editing one clsVorgabeDefinition record. The caller sets Key (-1 for a
''' new record, a positive number for an existing one) and VorgabeID before showing the form. Load
''' fills the controls from the stored record, or sets defaults when Key is not positive. Save
''' either adds a new record or reloads the existing one, copies every control value onto it, saves
''' it, and leaves the record number in Key for the caller.
''' </summary>
Public Class frmVorgabeDefinition

  Private Vorgabedefinition As New clsVorgabeDefinition
  Private mKey As Integer
  Private m_VorgabeID As Integer

  Public Property Key() As Integer
    Get
      Return Me.mKey
    End Get
    Set(ByVal value As Integer)
      Me.mKey = value
    End Set
  End Property

  Public Property VorgabeID() As Integer
    Get
      Return Me.m_VorgabeID
    End Get
    Set(ByVal value As Integer)
      Me.m_VorgabeID = value
    End Set
  End Property

  Private Sub TSBtnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
    Me.Close()
  End Sub

  Private Sub btnAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbruch.Click
    Me.DialogResult = Windows.Forms.DialogResult.Abort
  End Sub

  Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    Me.DialogResult = Windows.Forms.DialogResult.OK
    ' Add_New supplies the new record number, which is copied into Key so the caller can read it
    ' after the dialog closes.
    If Me.Key = -1 Then
      Me.Vorgabedefinition.Add_New()
      Me.Key = Me.Vorgabedefinition.iVorgabeDefinitionNr
    Else
      Vorgabedefinition.Get_Data(Me.Key)
    End If
    Me.Vorgabedefinition.sDefinition = Me.txtDefinition.Text
    Me.Vorgabedefinition.sBemerkungen = Me.txtBemerkung.Text
    Me.Vorgabedefinition.daGueltig_bis = Me.dtGueltigbis.Value
    ' CShort throws an OverflowException when VorgabeID lies outside -32768 to 32767.
    Me.Vorgabedefinition.iVorgabeNr = CShort(Me.VorgabeID)
    Me.Vorgabedefinition.bAktiv = Me.cbaktiv.Checked
    Me.Vorgabedefinition.sBezeichnung = Me.txtBezeichnung.Text
    Me.Vorgabedefinition.Save_Data()
    Me.Close()
  End Sub

  Private Sub frmVorgabeDefinition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    ' A Key of 0 or below shows a new record: it starts active and is valid until the end of 2099.
    If Me.Key > 0 Then
      Vorgabedefinition.Get_Data(Me.Key)
      Me.txtDefinition.Text = Vorgabedefinition.sDefinition.Value.ToString
      Me.txtBemerkung.Text = Vorgabedefinition.sBemerkungen.Value.ToString
      Me.dtGueltigbis.Value = Vorgabedefinition.daGueltig_bis.Value
      Me.cbaktiv.Checked = Me.Vorgabedefinition.bAktiv.Value
      Me.txtBezeichnung.Text = Me.Vorgabedefinition.sBezeichnung.Value.ToString
    Else
      Me.cbaktiv.Checked = True
      Me.dtGueltigbis.Value = "31.12.2099"
    End If
  End Sub
End Class
