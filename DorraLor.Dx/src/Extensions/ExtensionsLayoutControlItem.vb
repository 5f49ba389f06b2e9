' Filters layout control items by the type of the control they host and returns either the items
' themselves or their typed controls. GetItemControls builds on GetItemsWithControl, and
' GetBaseEdits is GetItemControls fixed to BaseEdit.
Imports DevExpress.XtraLayout
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors

Namespace Extensions
Public Module ExtensionsLayoutControlItem

    <Extension()>
    Public Function GetItemsWithControl(Of T As Windows.Forms.Control)(ByVal LayoutControlItems As IEnumerable(Of LayoutControlItem)) As List(Of LayoutControlItem)
        Dim res As New List(Of LayoutControlItem)

        Dim TyChild As Type = GetType(T)

        For Each LCI In LayoutControlItems
            ' Items without a control are skipped; IsAssignableFrom also accepts subclasses, so
            ' asking for BaseEdit returns items hosting a TextEdit too.
            If LCI.Control IsNot Nothing Then
                If (TyChild.IsAssignableFrom(LCI.Control.GetType())) Then
                    res.Add(LCI)
                End If
            End If
        Next
        Return res
    End Function

    <Extension()>
    Public Function GetItemControls(Of T As Windows.Forms.Control)(ByVal LayoutControlItems As IEnumerable(Of LayoutControlItem)) As List(Of T)
        Dim liLci As List(Of LayoutControlItem) = GetItemsWithControl(Of T)(LayoutControlItems)
        Dim Res As New List(Of T)
        For Each LCI In liLci
            ' The cast cannot fail, because every item here passed the type test in
            ' GetItemsWithControl.
            Res.Add(CType(LCI.Control, T))
        Next

        Return Res
    End Function

    <Extension()>
    Public Function GetBaseEdits(ByVal LayoutControlItems As IEnumerable(Of LayoutControlItem)) As List(Of BaseEdit)
        Return GetItemControls(Of BaseEdit)(LayoutControlItems)
    End Function

End Module
End Namespace
