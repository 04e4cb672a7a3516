''' <summary>
''' Ein Eintrag der Wertliste eines Parameterfelds: der eingegebene Text (Name) und der Schlüssel,
''' den er in der Combobox ComboboxName auswählt.
''' </summary>
Public Class cbe
    Public ComboboxName As String
    Public Keyvalue As String
    Public Name As String

    Public Sub New(ByVal sComboboxName As String, ByVal sKeyvalue As String, ByVal sName As String)
        ComboboxName = sComboboxName
        Keyvalue = sKeyvalue
        Name = sName
    End Sub
End Class
