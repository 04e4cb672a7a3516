''' <summary>
''' Holds one column name together with a filter value for that column; the two-argument
''' constructor, add and the properties all just overwrite the same two fields, and the
''' parameterless constructor leaves both Nothing.
''' </summary>
Public Class FilterClass

    Private m_columname As String
    Private m_filtervalue As String

    Public Property Columname() As String
        Get
            Return Me.m_columname
        End Get
        Set(ByVal Value As String)
            m_columname = Value
        End Set
    End Property
    Public Property FilterValue() As String
        Get
            Return Me.m_filtervalue
        End Get
        Set(ByVal Value As String)
            m_filtervalue = Value
        End Set
    End Property

    Public Sub New(columname As String, filtervalue As String)
        Me.Columname = columname
        Me.FilterValue = filtervalue
    End Sub
    Public Sub New()

    End Sub
    Public Sub add(columname As String, filtervalue As String)
        Me.Columname = columname
        Me.FilterValue = filtervalue
    End Sub
End Class
