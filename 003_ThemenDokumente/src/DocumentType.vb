''' <summary>
''' Dokumenttypen (Dokument.DokType): wem ein Dokument gehört.
''' </summary>
Public Enum DocumentType
    Allgemein = 0
    Vorgabe = 1
    VorgabeDefinition = 2
    Pruefplan = 3
    Pruefschritt = 4
    Finding = 5
    Pruefschrittmassnahme = 6
    Massnahmeplan = 7
    Massnahme = 8
End Enum
