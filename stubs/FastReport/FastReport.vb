' Stand-in for the FastReport report engine (FastReport, FastReport.Data, FastReport.Preview,
' FastReport.Utils). It renders nothing: the report keeps its template file, the registered data
' and the parameters; Show puts the enabled data and the parameters into the preview control, and
' Design opens the template text for editing.
Imports System.IO

Namespace FastReport

    Public Class Report
        Inherits System.ComponentModel.Component

        Private m_Datei As String = ""
        Private m_Vorlage As String = ""
        Friend ReadOnly m_Daten As New List(Of Data.DataSourceBase)
        Friend ReadOnly m_Parameter As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Property Preview As Preview.PreviewControl

        Public Sub Load(sDatei As String)
            m_Vorlage = File.ReadAllText(sDatei)
            m_Datei = sDatei
        End Sub

        Public Sub Save(sDatei As String)
            File.WriteAllText(sDatei, m_Vorlage)
            m_Datei = sDatei
        End Sub

        ' Every table becomes a data source named like the table, not yet enabled.
        Public Sub RegisterData(ds As DataSet)
            For Each t As DataTable In ds.Tables
                m_Daten.RemoveAll(Function(d) String.Equals(d.Name, t.TableName, StringComparison.OrdinalIgnoreCase))
                m_Daten.Add(New Data.DataSourceBase With {.Name = t.TableName, .Table = t})
            Next
        End Sub

        Public Function GetDataSource(sName As String) As Data.DataSourceBase
            Return m_Daten.Find(Function(d) String.Equals(d.Name, sName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Sub SetParameterValue(sName As String, value As Object)
            m_Parameter(sName) = value
        End Sub

        Public Sub Show()
            If Preview Is Nothing Then
                Preview = New Preview.PreviewControl With {.Dock = DockStyle.Fill}
                Dim f As New Form With {.Text = "Vorschau", .Size = New Size(900, 600)}
                f.Controls.Add(Preview)
                f.Show()
            End If
            Preview.Anzeigen(Me)
        End Sub

        ' Shows the template text for editing until the window is closed; "Speichern" writes it
        ' back to the loaded file.
        Public Sub Design()
            Using f As New Form With {.Text = "Bericht: " & m_Datei, .Size = New Size(900, 600)}
                Dim tb As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Text = m_Vorlage}
                Dim bt As New Button With {.Text = "Speichern", .Dock = DockStyle.Bottom, .Enabled = m_Datei <> ""}
                AddHandler bt.Click, Sub()
                                         m_Vorlage = tb.Text
                                         Save(m_Datei)
                                     End Sub
                f.Controls.Add(tb)
                f.Controls.Add(bt)
                f.ShowDialog()
                m_Vorlage = tb.Text
            End Using
        End Sub
    End Class

    <Flags>
    Public Enum PreviewButtons
        Print = 1
        Find = 2
        Zoom = 4
        Outline = 8
        PageSetup = 16
        Edit = 32
        Watermark = 64
        Navigator = 128
        Close = 256
    End Enum

End Namespace

Namespace FastReport.Data

    Public Class DataSourceBase
        Public Property Name As String
        Public Property Table As DataTable
        Public Property Enabled As Boolean
    End Class

End Namespace

Namespace FastReport.Utils

    Public Enum UIStyle
        Office2007Blue
    End Enum

End Namespace

Namespace FastReport.Preview

    ' Shows the parameters above a grid of the first enabled data source.
    Public Class PreviewControl
        Inherits UserControl

        Private ReadOnly m_Parameter As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
        Private ReadOnly m_Tabelle As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Property Buttons As PreviewButtons
        Public Property PageOffset As Point
        Public Property UIStyle As Utils.UIStyle

        Public Sub New()
            Controls.Add(m_Tabelle)
            Controls.Add(m_Parameter)
        End Sub

        Friend Sub Anzeigen(r As Report)
            m_Parameter.Text = String.Join(vbCrLf, r.m_Parameter.Select(Function(p) p.Key & ": " & Convert.ToString(p.Value)))
            Dim d As Data.DataSourceBase = r.m_Daten.Find(Function(x) x.Enabled)
            m_Tabelle.DataSource = If(d Is Nothing, Nothing, d.Table)
        End Sub
    End Class

End Namespace
