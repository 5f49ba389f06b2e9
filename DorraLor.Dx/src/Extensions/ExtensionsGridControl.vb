Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraGrid

Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraLayout
Imports DevExpress.XtraGrid.Views.BandedGrid

Imports System.Windows.Forms
Imports DorraLor.Dx.Forms
Imports DorraLor.Ex
Imports DorraLor.Dx.Controls.Grid.Helpers

Namespace Extensions

''' <summary>
''' Holds extension methods for GridControl. Because it is a Module, its members are shared and need
''' no instance, and they show up on any GridControl wherever the Extensions namespace is imported.
''' </summary>
Public Module ExtensionsGridControl
    ''' <summary>
    ''' The helper is built around the given grid and handed back. This code stores it nowhere else,
    ''' so the caller keeps the only reference it creates.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddRefreshOnVisible(Value As DevExpress.XtraGrid.GridControl) As DorraLor.Dx.Controls.Grid.Helpers.RefreshOnVisibleHelper
        ' Each call creates a new helper for this grid. Calling it twice gives two helpers.
        Return New DorraLor.Dx.Controls.Grid.Helpers.RefreshOnVisibleHelper(Value)
    End Function

End Module
End Namespace
