Namespace Utils
Public Class ControlsCollection
    ''' <summary>
    ''' Held per instance, so each ControlsCollection keeps its own list, and
    ''' ControlWalker fills it.
    ''' </summary>
    Private m_controls As Collection

    Public Sub New(ByVal myForm As Windows.Forms.Form)
        m_controls = New Collection
        Dim cWalker As New ControlWalker(myForm, m_controls)
    End Sub

    'Returns a collection containing all the controls on 
    'your form including any children of any controls.
    Public ReadOnly Property Controls() As Collection
        Get
            Return m_controls
        End Get
    End Property

    'Searches the collection for a control name. It returns True if 
    'the control exists or False if it cannot be found. 
    Function FindControl(ByVal ctlname As String) As Boolean
        Dim i As Integer
        ' Collection is 1-based. Returns False when no name matches, ignoring case.
        For i = 1 To m_controls.Count
            Dim ctl As Windows.Forms.Control
            ctl = CType(m_controls(i), Windows.Forms.Control)

            If UCase(ctl.Name) = UCase(ctlname) Then
                MsgBox("found")
                FindControl = True
            End If
        Next

    End Function

    Private Class ControlWalker
        Private mContainer As Object

        Public Sub New(ByVal Container As Object, ByVal list As Collection)
            Dim ctl As Windows.Forms.Control

            ' Depth first: each control is added before its children, so a parent always comes
            ' before its child controls.
            If Container.haschildren Then
                For Each ctl In Container.controls
                    list.Add(ctl)
                    If ctl.HasChildren Then
                        Dim cWalker As New ControlWalker(ctl, list)
                    End If
                Next ctl
            End If
        End Sub
    End Class
End Class
End Namespace
