' Adds a grid view kind named TView whose minimum row height is reduced by a per-view setting.
' tView_InfoRegistrator creates a TView for the grid and pairs it with a tViewInfo. When row
' heights are computed, tViewInfo reads the offset from the view's _SettingsTRS. Handler creation
' is left to the base registrator.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Registrator
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo


Namespace Dx.Controls.Grid.Dx


Public Class tViewInfo
    Inherits DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo

    Public Sub New(ByVal gridView As GridView)
        MyBase.New(gridView)
    End Sub


    Protected Overrides Function CalcMinRowHeight() As Integer
        Dim aView As TView = CType(Me.View, TView)

        Dim aMinHeight As Integer = MyBase.CalcMinRowHeight()

        ' For example, a base minimum of 20 with a ZeilenOffset of 4 gives 16, and a negative
        ' offset raises the height. The cast above requires the view to be a TView.
        Return aMinHeight - aView._SettingsTRS.ZeilenOffset
    End Function
End Class


'##########################################################################################

Public Class tView_InfoRegistrator
    Inherits GridInfoRegistrator
    Public Overrides ReadOnly Property ViewName() As String
        Get
            Return "TView"
        End Get
    End Property

    Public Overrides Function CreateView(ByVal grid As GridControl) As BaseView
        Return New TView(grid)
    End Function

    Public Overrides Function CreateViewInfo(view As BaseView) As DevExpress.XtraGrid.Views.Base.ViewInfo.BaseViewInfo
        Return New tViewInfo(CType(view, GridView))
    End Function

    Public Overrides Function CreateHandler(view As BaseView) As DevExpress.XtraGrid.Views.Base.Handler.BaseViewHandler
        Return MyBase.CreateHandler(view)
    End Function


End Class
End Namespace
