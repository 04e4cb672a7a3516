Imports System.Data.SqlTypes

''' <summary>
''' Der angemeldete Mitarbeiter, wie ihn die aus 001 mitkompilierte DomainTable liest
''' (Globals.clsmitarbeiter dort); 003 kennt nur Globals.Mitarbeiternr.
''' </summary>
Module Mitarbeiter
    Public clsmitarbeiter As New clsAngemeldeterMitarbeiter

    Public Class clsAngemeldeterMitarbeiter
        Public iMandantnr As SqlInt32

        Public ReadOnly Property iMitarbeiternr() As SqlInt32
            Get
                Return New SqlInt32(Globals.Mitarbeiternr)
            End Get
        End Property
    End Class
End Module
