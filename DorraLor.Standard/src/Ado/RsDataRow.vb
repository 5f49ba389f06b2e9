' Data row used by RsTable, adding a free Tag slot, typed access to its table, and an InitNewRow
' hook that does nothing unless overridden.
Namespace Ado
Public Class RsDataRow
    Inherits DataRow

    <ComponentModel.Browsable(False)>
    Public Property Tag As Object
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property RsTable As RsTable
        Get
            Return CType(Table, RsTable)
        End Get
    End Property

    Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    Public Overridable Sub InitNewRow()

    End Sub


End Class
End Namespace
