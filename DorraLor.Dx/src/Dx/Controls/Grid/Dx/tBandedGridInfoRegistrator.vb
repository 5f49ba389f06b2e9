' Registers a banded grid view kind under the name tBandedGridView. It creates tBandedGridView
' instances and pairs each one with a tBandedGridViewInfo built from it.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Registrator

Namespace Dx.Controls.Grid.Dx
Public Class tBandedGridInfoRegistrator
    Inherits BandedGridInfoRegistrator
    Public Overrides ReadOnly Property ViewName() As String
        Get
            Return "tBandedGridView"
        End Get
    End Property
    Public Overrides Function CreateView(ByVal grid As GridControl) As BaseView
        Return New tBandedGridView()
    End Function

    ''' <summary>
    ''' The view is cast to GridView before it is handed on, so any view passed here must derive
    ''' from GridView.
    ''' </summary>
    Public Overrides Function CreateViewInfo(ByVal view As BaseView) As DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo
        Return New tBandedGridViewInfo(CType(view, DevExpress.XtraGrid.Views.Grid.GridView))
    End Function
    Protected Overrides Sub RegisterViewPaintStyles()
        MyBase.RegisterViewPaintStyles()
    End Sub
End Class

End Namespace
