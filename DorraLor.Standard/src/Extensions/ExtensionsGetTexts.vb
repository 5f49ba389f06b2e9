' Builds diagnostic summaries of a DataView or DataTable. The view summary nests its table's
' summary, and a Nothing argument yields an empty string instead of an error.
Imports System.Data
Imports DorraLor.Extensions

Namespace Extensions
Public Module ExtensionsGetTexts

  <Runtime.CompilerServices.Extension>
  Public Function GetInfoText(Dv As DataView) As String
    Dim Res = String.Empty
    If Dv IsNot Nothing Then
      Res &= Dv.GetType.Name & ", RowFilter=" & Dv.RowFilter & ", Count=" & Dv.Count & ", Sort=" & Dv.Sort
      ' If Table is Nothing, the table overload returns "", so the text ends right after the
      ' "Table" line.
      Res &= vbCrLf & "Table" & vbCrLf & Dv.Table.GetInfoText
    End If
    Return Res
  End Function
  <Runtime.CompilerServices.Extension>
  Public Function GetInfoText(Tb As DataTable) As String
    Dim Res = String.Empty
    If Tb IsNot Nothing Then
      Res &= Tb.GetType.Name & ", TableName=" & Tb.TableName & ", Columns=" & Tb.Columns.Count & ", Rows=" & Tb.Rows.Count
      ' ThRef rewrites Res in place, putting the key text after a vbCrLf.
      If Tb.PrimaryKey IsNot Nothing Then Res.ThRef($"PrimaryKey = '{mExtensionsDataColumn.GetColumnNames(Tb.PrimaryKey).ToText(", ")}'", vbCrLf)
    End If
    Return Res
  End Function
End Module
End Namespace
