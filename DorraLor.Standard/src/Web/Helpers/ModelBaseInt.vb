' Base for integer-keyed models: the constructor sets Id to -1 through the derived class's Id
' setter, and subclasses supply CheckValid.
Imports System.ComponentModel

Namespace Web.Helpers
Public MustInherit Class ModelBaseInt

        ' Zugernde Initialisieren.
        Public Sub New()
            ' This calls the derived override before the derived constructor body runs.
            Id = -1
        End Sub

#Region "Property DB-Felder"
        <[ReadOnly](True)> Public MustOverride Property Id As Integer
#End Region

#Region "Überprüfungen"
        Public MustOverride Sub CheckValid()
#End Region

    End Class
End Namespace
