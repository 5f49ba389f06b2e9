' Searches a layout group tree depth-first for an item whose Name equals ItemName: the group
' itself first, then each item in order, descending into nested groups and tab pages when
' AuchSubGroups is set. The first match found ends the search.
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraLayout

Namespace Extensions
Public Module ExtensionsLayoutControlGroup

  <Extension()>
  Public Function GetItemByName(ByVal Lcg As LayoutControlGroup, ByVal ItemName As String, ByVal AuchSubGroups As Boolean) As BaseLayoutItem
    ' String.Equals compares ordinally and case-sensitively, so "Name" and "name" differ.
    If String.Equals(Lcg.Name, ItemName) Then
      Return Lcg
    End If
    For Each bll As BaseLayoutItem In Lcg.Items
      If String.Equals(bll.Name, ItemName) Then
        Return bll

      End If

      If AuchSubGroups Then
        Dim ty As Type = bll.GetType
        ' Type tests are exact, so only items whose runtime type is exactly LayoutControlGroup or
        ' TabbedControlGroup are searched into, and nested searches always include their own
        ' subgroups.
        Select Case True
          Case ty Is GetType(LayoutControlGroup)
            Dim bl As BaseLayoutItem = DirectCast(bll, LayoutControlGroup).GetItemByName(ItemName, True)
            If Not bl Is Nothing Then Return bl
          Case ty Is GetType(TabbedControlGroup)
            Dim tcg As TabbedControlGroup = DirectCast(bll, TabbedControlGroup)
            For Each lcg1 As LayoutControlGroup In tcg.TabPages
              Dim bl As BaseLayoutItem = lcg1.GetItemByName(ItemName, True)
              If Not bl Is Nothing Then Return bl

            Next

        End Select

      End If


    Next
    ''Das Item wurde nicht gefunden
    Return Nothing
  End Function


End Module
End Namespace
