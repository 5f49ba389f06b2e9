Imports DevExpress.Xpo
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DorraLor.Xpo.Helpers

Namespace XpoWinFormFw
''' <summary>
''' Toolbar button that copies the focused XPO row of a grid view with its details (DorraLor.Xpo's
''' CloneHelper) into the row's session and the view's list.
''' </summary>
Public Class ActionBarButtonItemCopyDeepXpo
    Inherits ActionBarButtonItem

    Public Sub New(DataComponent As Object, Name As String)
        MyBase.New(Name, "Kopieren mit Details", New Action(DataComponent), Images.Bitmaps.Copy2WithDetails_16)
    End Sub

    Public Class Action
        Inherits ActionBase

        Private ReadOnly DataComponent As Object

        Public Sub New(DataComponent As Object)
            Me.DataComponent = DataComponent
        End Sub

        Protected Overrides Sub DoActionIntern(Owner As Object, Parameters As ActionParameters)
            Dim View As GridView = TryCast(DataComponent, GridView)
            Dim Row As XPBaseObject = TryCast(View?.GetFocusedRow(), XPBaseObject)
            If Row Is Nothing Then Return
            View.CloseEditor()
            Dim RowCopy As XPBaseObject
            Using Helper As New CloneHelper(Row.Session, True)
                RowCopy = Helper.Clone(Row)
            End Using
            TryCast(View.DataSource, IList)?.Add(RowCopy)
        End Sub
    End Class

End Class
End Namespace
