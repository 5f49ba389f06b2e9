Imports DevExpress.XtraEditors.Repository

Namespace Dx.Controls.Grid.Merkmal_Suchhilfe
    ''' <summary>
    ''' Search editor for a grid column (a button edit whose search button starts the search).
    ''' ExtensionsColumnView.FGV_ReperitoryItemSearchEditzuweisen puts it on a column.
    ''' </summary>
    Public Class RsDevExReperitoryItemSearchEdit
        Inherits RepositoryItemButtonEdit
    End Class
End Namespace
