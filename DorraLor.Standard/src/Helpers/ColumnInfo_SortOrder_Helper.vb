' Pairs a column description with the SortOrderAttribute found on its property.
Imports DorraLor.Attr.Daten
Imports DorraLor.Extensions

Namespace Helpers

   Public Class ColumnInfo_SortOrder_Helper

      Public Property ColumnInfo As ColumnInfo

      Public Property SortOrder As SortOrderAttribute

      Public Sub New(ColumnInfo As ColumnInfo, SortOrder As SortOrderAttribute)
         Me.SortOrder = SortOrder
         Me.ColumnInfo = ColumnInfo
      End Sub

      ''' <summary>
      ''' Looks up the column infos registered in GlobalInfos for the type and scans them in list
      ''' order. Returns the first column whose property carries the attribute, or Nothing when none
      ''' does.
      ''' </summary>
      Public Shared Function FindSortOrderAttribute(Type As Type) As ColumnInfo_SortOrder_Helper
         Dim TCI As TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(Type)
         For Each CI As ColumnInfo In TCI.ColumnInfoLst
            Dim SO As SortOrderAttribute = CI.PropertyInfo.GetFirstCustomAttribute(Of SortOrderAttribute)(True)
            If SO IsNot Nothing Then
               Return New ColumnInfo_SortOrder_Helper(CI, SO)
            End If
         Next
         Return Nothing
      End Function

   End Class

End Namespace
