' Declares an empty class whose constructor performs no work.
Namespace DB
Public Class DB_Connection
    Sub New()

    End Sub

End Class
End Namespace
