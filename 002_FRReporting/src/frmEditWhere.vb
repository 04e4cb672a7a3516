''' <summary>
''' Dialog for editing WHERE text: on load, the sql property is copied into Editor, and Button1
''' writes the edited text back, sets DialogResult to OK and closes the form.
''' </summary>
Public Class frmEditWhere
    Private m_sql As String
    Public Property sql() As String
        Set(ByVal value As String)
            m_sql = value
        End Set
        Get
            Return m_sql
        End Get
    End Property

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        sql = Editor.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmEditWhere_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Editor.Text = sql
    End Sub

End Class
