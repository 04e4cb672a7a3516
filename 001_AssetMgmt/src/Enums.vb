''' <summary>
''' Nummer eines Meldungstextes (Tabelle meldungstexte, Utils.MyMessage).
''' </summary>
Public Enum MsgType
    MyMsg_savechanges = 3
End Enum

''' <summary>
''' Typ einer Nachricht an sp_insert_message: 1 = Assessment weitergegeben (Verantwortung gewechselt).
''' </summary>
Public Enum KnotenNotizTyp
    Assessment = 1
End Enum
