' Adds a context-menu entry that copies grid content to the clipboard. A CopyUmfangView value
' chooses the scope and also supplies the caption through its enum description.
Imports DorraLor.Actions
Imports DorraLor.Dx.Components
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.En

Namespace Dx.Controls.Grid.Helpers.ContextMenu
Public Class ViewCopyMenuItem
    Inherits ActionDXMenuItem

    Public Sub New(ByVal GridView As GridView, ByVal CopyUmfangView As CopyUmfangView)
        MyBase.New(New Action(GridView, CopyUmfangView), "", My.Resources.Clone_14, False, True)
        ' The empty caption given to the base constructor is replaced here.
        Caption = FktEnum.GetEnumDescription(CopyUmfangView)
    End Sub

    Public Class Action
        Inherits ActionBase
        Private GridView As GridView
        Private CopyUmfangView As CopyUmfangView

        Public Sub New(ByVal GridView As GridView, ByVal CopyUmfangView As CopyUmfangView)
            Me.GridView = GridView
            Me.CopyUmfangView = CopyUmfangView
        End Sub

        Protected Overrides Sub DoActionIntern(ByVal Owner As Object, ByVal Parameters As ActionParameters)
            Dim copytext As String = FktView.GetCopystring(GridView, CopyUmfangView)
            ' An empty result shows a warning owned by the grid control instead and leaves the
            ' clipboard untouched, since Clipboard.SetText rejects empty text.
            If copytext = "" Then
                mFktDirekt.MsgDX(GridView.GridControl, "Kein Inhalt vorhanden.", MessageBoxIcon.Warning, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
            Else
                Clipboard.SetText(copytext)
            End If
        End Sub
    End Class
End Class
End Namespace
