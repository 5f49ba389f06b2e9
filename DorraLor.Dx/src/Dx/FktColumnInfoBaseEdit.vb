' Copies a ColumnInfo's edit state, read-only flag and description onto a DevExpress BaseEdit,
' optionally also onto its repository properties, then announces the assignment through a global
' event. A separate shared event lets code report an editor paired with its ColumnInfo.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Utils
Imports DorraLor.Dx.RwExtensions
Imports DorraLor.Helpers

Namespace Dx
Public Class FktColumnInfoBaseEdit
    Public Shared Event AddedBaseEdit As EventHandler(Of AddedBaseEditEventArgs)
    ''' <summary>
    ''' Builds the arguments, raises the event through the overload below and returns that same
    ''' arguments object to the caller.
    ''' </summary>
    Public Shared Function OnAddedBaseEdit(Sender As Object, BaseEdit As BaseEdit, ColumnInfo As ColumnInfo) As AddedBaseEditEventArgs
        Dim e As New AddedBaseEditEventArgs(BaseEdit, ColumnInfo)
        OnAddedBaseEdit(Sender, e)
        Return e
    End Function
    Public Shared Sub OnAddedBaseEdit(Sender As Object, e As AddedBaseEditEventArgs)
        RaiseEvent AddedBaseEdit(Sender, e)
    End Sub

    ''' <summary>
    ''' Like FktColumnInfoGridView.AssignColumnInfoToBaseEdit, for editors in a layout: the
    ''' options say whether the tooltip is taken over (a check edit's text is set by the layout
    ''' item code).
    ''' </summary>
    Public Shared Sub AssignColumnInfoToBaseEdit(ColInfo As ColumnInfo, BaseEdit As BaseEdit, AuchAssignToRepositoryItem As Boolean, Options As AssignOptionsBaseEdit)
        ' Without options the defaults apply, so the tooltip is copied.
        If Options Is Nothing Then Options = New AssignOptionsBaseEdit
        ' Enabled comes from the repository info but ReadOnly from the column, so an editor can be
        ' enabled yet read-only.
        BaseEdit.Enabled = ColInfo.RepositoryInfo.AllowEdit
        BaseEdit.ReadOnly = ColInfo.ReadOnly
        If Options.UseToolTip Then BaseEdit.ToolTip = ColInfo.Display.Description
        If AuchAssignToRepositoryItem Then FktColumnInfoRepositoryItem.AssignColumnInfoToRepositoryItem(ColInfo, BaseEdit.Properties)
        ' Raised after every assignment, so handlers see the finished editor; the sender is always
        ' Nothing.
        Global.DorraLor.GlobalEvents.OnAssignedColumnInfoToObject(Nothing, ColInfo, BaseEdit, Global.DorraLor.GlobalEvents.AssignedColumnInfoToObjectEventArgs.enTypObject.BaseEdit)
    End Sub

    Public Class AssignOptionsBaseEdit
        Public Property UseText As Boolean = True
        Public Property UseToolTip As Boolean = True
    End Class

    Public Class AddedBaseEditEventArgs
        Inherits EventArgs
        ReadOnly Property BaseEdit As BaseEdit
        ReadOnly Property ColumnInfo As ColumnInfo

        Sub New(BaseEdit As BaseEdit, ColumnInfo As ColumnInfo)
            ' The read-only properties can only be set here, through their backing fields.
            Me._BaseEdit = BaseEdit
            Me._ColumnInfo = ColumnInfo
        End Sub

    End Class

End Class

End Namespace
