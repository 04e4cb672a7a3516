' Stand-in for ComponentOne's command holder (C1.Win.C1Command.C1CommandHolder). No commands are
' used, so it only keeps its owner.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Public Property Owner As Control

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
