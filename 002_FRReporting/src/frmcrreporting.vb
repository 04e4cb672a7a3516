''' <summary>
''' Builds a FastReport report from a DataSet and either opens the report designer or shows a
''' preview inside this form. DesignReport and DisplayReport share the same steps: look up the
''' report file for the evaluation number, rename the DataSet tables, register the data, set title
''' and parameter values, then hand the report to PreviewControl1. The full constructor supplies the
''' evaluation object and print flag these steps read, while the short one keeps the defaults.
''' </summary>
Public Class frmcrreporting
    Private ds As DataSet
    Private auswertungnr As Integer
    Private dms As New Utils.MyDocMgmt
    Private auswertung As New QUAVAREL.Auswertung.clsAuswertung
    Private rptfilename As String

    Private printparam As Boolean = True
    Private StandardAuswertung As Boolean = True
    Private Design As Boolean = False

    Public Sub New(ByRef ds As DataSet, ByVal Auswertungnr As Integer, ByRef auswertung As QUAVAREL.Auswertung.clsAuswertung, ByVal printparam As Boolean, ByVal Design As Boolean)
        InitializeComponent()

        Me.ds = ds
        Me.auswertungnr = Auswertungnr
        Me.auswertung = auswertung
        Me.printparam = printparam
        Me.StandardAuswertung = True
        Me.Design = Design

    End Sub

    ''' <summary>
    ''' Leaves auswertung as the freshly created instance and printparam True, so the titles and
    ''' parameter list come from that default object.
    ''' </summary>
    Public Sub New(ByRef ds As DataSet, ByVal Auswertungnr As Integer)
        InitializeComponent()

        Me.ds = ds
        Me.auswertungnr = Auswertungnr
        Me.StandardAuswertung = False
    End Sub

    Private Sub frmcrreporting_Load(sender As Object, e As EventArgs) Handles Me.Load


    End Sub

    Public Sub DesignReport()
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor paint before the file lookup and report load hold the UI thread.
        System.Windows.Forms.Application.DoEvents()
        Me.rptfilename = dms.Get_RptDatei(Me.auswertungnr, "")
        ' Tables get fixed names the report file can bind to: table 0 is Daten, table 1 is Daten_1
        ' and table 2 is Daten_2. Trim removes the leading space that Str gives positive numbers.
        Me.ds.Tables(0).TableName = "Daten"
        Dim i As Integer
        For i = 1 To Me.ds.Tables.Count - 1
            Me.ds.Tables(i).TableName = "Daten_" & Trim(Str(i))
        Next

        Dim myrep As New FastReport.Report
        Try
            ' With no file path the report stays empty, so the designer opens a blank report.
            If Me.rptfilename <> "" Then
                myrep.Load(Me.rptfilename)
            End If

            myrep.RegisterData(ds)
            myrep.GetDataSource("Daten").Enabled = True
            myrep.SetParameterValue("Titel1", Me.auswertung.TitelZeile1)
            myrep.SetParameterValue("Titel2", Me.auswertung.TitelZeile2)

            If Me.printparam Then
                i = 0
                Dim params As String = ""
                ' Joins the parameters in collection order from index 1 with a pipe, so three
                ' values A, B and C become A|B|C. An empty collection gives an empty string.
                For i = 1 To Me.auswertung.ParamCollection.Count
                    If params <> "" Then params = params & "|"
                    params = params & Me.auswertung.ParamCollection(i).ToString()
                Next i
                myrep.SetParameterValue("Parameters", params)
            End If

            Me.Cursor = Cursors.Default

            myrep.Preview = Me.PreviewControl1
            myrep.Design()
            ' On success, the report is disposed and the form is closed only after the designer returns.
            myrep.Dispose()
            Me.Close()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            myrep.Dispose()
            MsgBox(ex.Message)
        End Try

    End Sub

    Public Sub DisplayReport()
        Me.Cursor = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        Me.rptfilename = dms.Get_RptDatei(Me.auswertungnr, "")
        Me.ds.Tables(0).TableName = "Daten"
        Dim i As Integer
        For i = 1 To Me.ds.Tables.Count - 1
            Me.ds.Tables(i).TableName = "Daten_" & Trim(Str(i))
        Next

        Dim myrep As New FastReport.Report
        Try
            If Me.rptfilename <> "" Then
                myrep.Load(Me.rptfilename)
            End If

            myrep.RegisterData(ds)
            myrep.GetDataSource("Daten").Enabled = True
            myrep.SetParameterValue("Titel1", Me.auswertung.TitelZeile1)
            myrep.SetParameterValue("Titel2", Me.auswertung.TitelZeile2)

            If Me.printparam Then
                i = 0
                Dim params As String = ""
                For i = 1 To Me.auswertung.ParamCollection.Count
                    If params <> "" Then params = params & "|"
                    params = params & Me.auswertung.ParamCollection(i).ToString()
                Next i
                myrep.SetParameterValue("Parameters", params)
            End If

            Me.Cursor = Cursors.Default

            myrep.Preview = Me.PreviewControl1
            ' Because Preview was set to PreviewControl1, the report renders inside this form,
            ' which stays open.
            myrep.Show()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            myrep.Dispose()
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The toolbar button and the menu item both just close the form.
    ''' </summary>
    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub
End Class
