' Gives ucListBase a typed row: the constructor sets RowType to tRow, and EditableRowTyped casts
' EditableRow to tRow.
Imports DorraLor.Dx.Controls

Namespace Dx.Controls
Public Class ucListBaseOfT(Of tRow As DevExpress.Xpo.XPBaseObject)
    Inherits ucListBase

    Public Property EditableRowTyped() As tRow
        Get
            Return DirectCast(EditableRow, tRow)
        End Get
        Set(Value As tRow)
            EditableRow = Value
        End Set
    End Property

    Public Sub New()
        RowType = GetType(tRow)
    End Sub

End Class
End Namespace
