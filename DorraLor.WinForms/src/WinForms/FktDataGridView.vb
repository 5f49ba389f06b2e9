' Creates DataGridView columns from column metadata and applies alignment and format settings to
' existing columns. GetDataGridViewColumnFromColumnInfo lets the hooks in
' FktColumnInfoDataDataGridView supply or adjust a column. Otherwise it falls back to a type-based
' column from GetDataGridViewColumnFromDataType.
Imports DorraLor.Extensions

Namespace WinForms

Public Class FktDataGridView

  Public Shared Sub SetHorzAlignmentToColumnHeader(DgvColumn As DataGridViewColumn, Alignment As DataGridViewContentAlignment)
    DgvColumn.HeaderCell.Style.Alignment = Alignment
  End Sub

  Public Shared Sub SetHorzAlignmentToColumn(DgvColumn As DataGridViewColumn, Alignment As DataGridViewContentAlignment)
    DgvColumn.DefaultCellStyle.Alignment = Alignment
  End Sub

  Public Shared Sub SetFormatToColumn(DgvColumn As DataGridViewColumn, Format As String)
    DgvColumn.DefaultCellStyle.Format = Format
  End Sub

  ''' <summary>
  ''' Maps a horizontal alignment to the matching vertically centred DataGridView alignment; any
  ''' other value gives NotSet.
  ''' </summary>
  Public Shared Function GetDataGridViewContentAlignment(HorzAlignment As En.Dx.HorzAlignment) As DataGridViewContentAlignment
    Select Case HorzAlignment
      Case (En.Dx.HorzAlignment.Center) : Return DataGridViewContentAlignment.MiddleCenter
      Case (En.Dx.HorzAlignment.Left) : Return DataGridViewContentAlignment.MiddleLeft
      Case (En.Dx.HorzAlignment.Right) : Return DataGridViewContentAlignment.MiddleRight
      Case Else : Return DataGridViewContentAlignment.NotSet
    End Select
  End Function

  ''' <summary>
  ''' Sources are tried in order: a column supplied by the creating hook is used as is. Otherwise
  ''' the repository item instance is used if it is a DataGridViewColumn, then a column chosen from
  ''' DataType, then a plain text box column. Only the non-hook path renames the column to "Dgv"
  ''' plus FieldName, and both paths call the created hook before returning.
  ''' </summary>
  Public Shared Function GetDataGridViewColumnFromColumnInfo(TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos, ColumnInfo As Global.DorraLor.Helpers.ColumnInfo) As DataGridViewColumn
    Dim args = FktColumnInfoDataDataGridView.OnDataGridViewColumnCreating(TypeColumnInfos, ColumnInfo)
    If args.DataGridViewColumn Is Nothing Then
      Dim r = TryCast(ColumnInfo.RepositoryInfo.GetInstanzRepositoryItem, DataGridViewColumn)
      If r Is Nothing Then
        If ColumnInfo.DataType Is Nothing = False Then
          ' Lengths above 255 or below 1 count as long text: MaxLength 0 or 300 gives True, 100
          ' gives False.
          Dim StringAlsMemo As Boolean = (ColumnInfo.RepositoryInfo.MaxLength > 255) Or (ColumnInfo.RepositoryInfo.MaxLength < 1)
          r = GetDataGridViewColumnFromDataType(ColumnInfo.DataType, StringAlsMemo)
        Else
          r = New DataGridViewTextBoxColumn
        End If
      End If
      r.Name = "Dgv" & ColumnInfo.FieldName
      FktColumnInfoDataDataGridView.OnDataGridViewColumnCreated(TypeColumnInfos, ColumnInfo, r)
      Return r
    Else
      Dim r = args.DataGridViewColumn
      FktColumnInfoDataDataGridView.OnDataGridViewColumnCreated(TypeColumnInfos, ColumnInfo, r)
      Return r
    End If
  End Function

  Public Shared Function GetDataGridViewColumnFromDataType(DataType As Type, StringAlsMemo As Boolean) As DataGridViewColumn
    Dim r As DataGridViewColumn = Nothing
    ' Nullable types are unwrapped first, so Integer? gets the same column as Integer.
    If DataType.IsNullableOf Then DataType = Nullable.GetUnderlyingType(DataType)

    ' Select Case True takes the first test that holds. Integer types return at once with format
    ' "0", so their values show without decimals or group separators.
    Select Case True
      Case DataType.IsEnum : r = New DataGridViewComboBoxColumn

      Case DataType.IsDate : r = New DataGridViewTextBoxColumn

      Case DataType.IsNumeric_Int
        Dim tb As New DataGridViewTextBoxColumn
        tb.DefaultCellStyle.Format = "0"
        Return tb

      Case DataType.IsNumeric_Float : r = New DataGridViewTextBoxColumn

      Case DataType.IsBoolean : r = New DataGridViewCheckBoxColumn

      Case DataType.IsTimeSpan : r = New DataGridViewTextBoxColumn

      Case DataType.IsString
        If StringAlsMemo Then
          r = New DataGridViewTextBoxColumn
        Else
          r = New DataGridViewTextBoxColumn
        End If

      Case Else : r = New DataGridViewTextBoxColumn
    End Select
    Return r
  End Function

End Class

End Namespace
