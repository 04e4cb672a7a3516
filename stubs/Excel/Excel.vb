' Stand-in for Microsoft Excel's automation object model (host program, not available here).
' CreateObject("Excel.Application") finds the class Application by its ProgId: the runtime looks
' for it in the assemblies beside the program. It keeps the cells it is given and SaveAs writes
' the active sheet as semicolon-delimited text.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public Property Visible As Boolean

        ' Cells of the active sheet of the active (last added or opened) workbook.
        Public Property Cells(iZeile As Integer, iSpalte As Integer) As Object
            Get
                Return Workbooks.Aktiv.ActiveSheet.Cells(iZeile, iSpalte)
            End Get
            Set(value As Object)
                Workbooks.Aktiv.ActiveSheet.Cells(iZeile, iSpalte) = value
            End Set
        End Property
    End Class

    Public Class Workbooks
        Private ReadOnly m_Liste As New List(Of Workbook)

        Friend ReadOnly Property Aktiv As Workbook
            Get
                Return m_Liste(m_Liste.Count - 1)
            End Get
        End Property

        Public Function Add() As Workbook
            m_Liste.Add(New Workbook)
            Return Aktiv
        End Function

        ' Reads a file written by SaveAs into a new workbook.
        Public Function Open(sDatei As String) As Workbook
            Dim wb As Workbook = Add()
            Using p As New FileIO.TextFieldParser(sDatei, Text.Encoding.UTF8)
                p.SetDelimiters(";")
                p.HasFieldsEnclosedInQuotes = True
                Dim iZeile As Integer = 0
                While Not p.EndOfData
                    iZeile += 1
                    Dim felder As String() = p.ReadFields()
                    For i As Integer = 0 To felder.Length - 1
                        If felder(i) <> "" Then wb.ActiveSheet.Cells(iZeile, i + 1) = felder(i)
                    Next
                End While
            End Using
            Return wb
        End Function
    End Class

    Public Class Workbook
        Public ReadOnly Property ActiveSheet As New Worksheet

        Public Sub SaveAs(sDatei As String)
            Dim ws As Worksheet = ActiveSheet
            Using w As New StreamWriter(sDatei, False, Text.Encoding.UTF8)
                For r As Integer = 1 To ws.m_MaxZeile
                    Dim teile As New List(Of String)
                    For c As Integer = 1 To ws.m_MaxSpalte
                        Dim s As String = Convert.ToString(ws.Cells(r, c))
                        ' A leading apostrophe only marks the cell as text.
                        If s.StartsWith("'") Then s = s.Substring(1)
                        If s.IndexOfAny(";""" & vbCr & vbLf) >= 0 Then s = """" & s.Replace("""", """""") & """"
                        teile.Add(s)
                    Next
                    w.WriteLine(String.Join(";", teile))
                Next
            End Using
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly m_Zellen As New Dictionary(Of Point, Object)
        Friend m_MaxZeile, m_MaxSpalte As Integer

        Public Property Cells(iZeile As Integer, iSpalte As Integer) As Object
            Get
                Dim v As Object = Nothing
                m_Zellen.TryGetValue(New Point(iSpalte, iZeile), v)
                Return v
            End Get
            Set(value As Object)
                m_Zellen(New Point(iSpalte, iZeile)) = value
                m_MaxZeile = Math.Max(m_MaxZeile, iZeile)
                m_MaxSpalte = Math.Max(m_MaxSpalte, iSpalte)
            End Set
        End Property

        Public ReadOnly Property Columns As New Range
    End Class

    Public Class Range
        ' Column widths do not exist in a delimited file.
        Public Sub AutoFit()
        End Sub
    End Class

End Namespace
