' Shared helpers for DevExpress bar items. One pair binds a BarEditItem's EditValue to a data
' source. The others remove bar items from their BarManager and return the removed items to the
' caller.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DorraLor.Extensions.ExtensionsRepositoryItem
Imports DorraLor.WinForms.FktDataBinding
Imports DorraLor.Extensions.ExtensionsIList

Namespace Dx
Public Class FktBarItems

  Public Shared Function BindBarEditItemToDataSource(ByVal BarEditItem As BarEditItem, ByVal DataSource As Object) As Binding
    Return BindBarEditItemToDataSource(BarEditItem, DataSource, "")
  End Function

  Public Shared Function BindBarEditItemToDataSource(ByVal BarEditItem As BarEditItem, ByVal DataSource As Object, ByVal DataMember As String) As Binding
    ' An empty DataMember falls back to the item's Name, so an item named "Kunde" binds to the
    ' member "Kunde".
    If DataMember = "" Then DataMember = BarEditItem.Name
    ' The update mode follows the repository item that serves as the item's editor.
    Dim DataSourceUpdateMode As DataSourceUpdateMode = FktBaseEdits.GetDataSourceUpdateModeForRepositoryItem(BarEditItem.Edit)
    Return Bind_Object_To_DataSource(BarEditItem, "EditValue", DataSource, DataMember, DataSourceUpdateMode, "")
  End Function

#Region "remove Items"

  Public Shared Function Remove_Items(ByVal Items() As BarItem) As List(Of BarItem)
    Dim Liste As New List(Of BarItem)
    ' An empty array returns an empty list. Only the first item's manager is put into update mode,
    ' so the bar refreshes once, although each item is removed from its own Manager.
    If Items.Count > 0 Then
      Dim Manager As BarManager = Items(0).Manager
      Manager.BeginUpdate()
      For Each Item As BarItem In Items
        Item.Manager.Items.Remove(Item)
        Liste.Add(Item)
      Next
      Manager.EndUpdate()
    End If
    Return Liste
  End Function

  Public Shared Function Remove_Alle_Items_Von_BSI_NurTyp(Of T As BarItem)(ByVal BSI As BarSubItem) As List(Of BarItem)
    Dim Type As Type = GetType(T)
    Dim Liste As New List(Of BarItem)
    Dim Manager As BarManager = BSI.Manager
    ' The linked items are copied into a list first, so removing items does not change the
    ' collection being looped over.
    Dim lOldItems As List(Of BarItem) = Get_BarSubItems_Items(BSI)
    For Each Item As BarItem In lOldItems
      ' An item is removed if its type is T or derives from it. With T = BarItem, every linked
      ' item goes.
      If Type.IsAssignableFrom(Item.GetType) Then
        Manager.Items.Remove(Item)
        Liste.Add(Item)
      End If
    Next
    Return Liste
  End Function

  Public Shared Function Get_BarSubItems_Items(ByVal BSI As BarSubItem) As List(Of BarItem)
    Dim Liste As New List(Of BarItem)
    ' The list holds one entry per link, so an item linked twice into the sub-item appears twice.
    For Each l As BarItemLink In BSI.ItemLinks
      Liste.Add(l.Item)
    Next
    Return Liste
  End Function

#End Region

End Class
End Namespace
