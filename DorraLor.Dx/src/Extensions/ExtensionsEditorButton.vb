' Helpers for the button collection of a DevExpress ButtonEdit. One measures the total width that
' all buttons need, and the others create and append buttons; AddBtnSave is AddBtn preset with a
' save caption, tag and image.
Namespace Extensions
Public Module ExtensionsEditorButton


    <Runtime.CompilerServices.Extension()>
    Public Function GetWidthAllButtons(ByVal Value As DevExpress.XtraEditors.Controls.EditorButtonCollection, ByVal Owner As DevExpress.XtraEditors.ButtonEdit) As Integer
        Dim res As Integer = 0
        ' Each button is measured by the owner's own button painter with its paint appearance, so
        ' the sum is the minimum width the buttons need as drawn, and an empty collection gives 0.
        ' The Graphics comes from the owner and is disposed by Using.
        With CType(Owner.GetViewInfo, DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo)
            Using gr As System.Drawing.Graphics = Owner.CreateGraphics
                For Each eb As DevExpress.XtraEditors.Controls.EditorButton In Value
                    Dim args As New DevExpress.XtraEditors.Drawing.EditorButtonObjectInfoArgs(eb, .PaintAppearance) With {.Graphics = gr}
                    Dim rect As System.Drawing.Rectangle = .EditorButtonPainter.CalcObjectMinBounds(args)
                    res += rect.Width
                Next
            End Using
        End With
        Return res
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function AddBtnSave(ByVal Btns As DevExpress.XtraEditors.Controls.EditorButtonCollection, Optional Caption As String = "Speichern", Optional Tag As Object = "Save", Optional ToolTip As String = "", Optional ByVal ItemClickHander As EventHandler = Nothing) As DevExpress.XtraEditors.Controls.EditorButton
        Return AddBtn(Btns, Caption, My.Resources.Save_14, Tag, ToolTip, ItemClickHander, DevExpress.XtraEditors.Controls.ButtonPredefines.Close)
    End Function


    <Runtime.CompilerServices.Extension()>
    Public Function AddBtn(ByVal Btns As DevExpress.XtraEditors.Controls.EditorButtonCollection, ByVal Caption As String, Optional ByVal Image As Drawing.Image = Nothing, Optional ByVal Tag As Object = Nothing, Optional ByVal ToolTip As String = "", Optional ByVal ItemClickHander As EventHandler = Nothing, Optional ByVal Kind As DevExpress.XtraEditors.Controls.ButtonPredefines = DevExpress.XtraEditors.Controls.ButtonPredefines.Close) As DevExpress.XtraEditors.Controls.EditorButton
        ' An image overrides whatever Kind the caller chose with Glyph, so the image is what is
        ' drawn; without an image, Kind stays as given (Close by default).
        If Image IsNot Nothing Then
            Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph
        End If
        Dim res As New DevExpress.XtraEditors.Controls.EditorButton
        With res
            .Caption = Caption
            .Kind = Kind
            .ImageOptions.Image = Image
            .Tag = Tag
            .ToolTip = ToolTip
            ' The handler is attached only when one is given; callers can still attach one later
            ' through the returned button.
            If ItemClickHander IsNot Nothing Then
                AddHandler .Click, ItemClickHander
            End If
        End With
        Btns.Add(res)
        Return res
    End Function

End Module
End Namespace
