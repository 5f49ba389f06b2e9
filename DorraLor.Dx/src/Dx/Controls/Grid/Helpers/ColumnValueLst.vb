' A named serializable list of ColumnValue snapshots, which GridRestoreModel uses for a grid
' view's columns.
Namespace Dx.Controls.Grid.Helpers
<Serializable>
Public Class ColumnValueLst
    Inherits List(Of ColumnValue)
End Class
End Namespace
