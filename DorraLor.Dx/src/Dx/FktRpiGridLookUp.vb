' Sets up DevExpress grid lookup repository items: their binding, popup view options and the
' column layout of the dropdown grid. The array overload passes each item to the single-item
' overload. That overload sets the members and data source, calls ColumnsToGridLookUp with the
' configured fields, and attaches a Popup handler that refits the auto-width columns each time the
' dropdown opens.
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DorraLor.Attributes

Namespace Dx
Partial Public Class FktRpiGridLookUp

 Public Shared Sub Init_GridLoockUP_Data_und_Columns(ItemGridLookUpEdits As RepositoryItemGridLookUpEdit(), DataSource As Object, DisplayMember As String, ValueMember As String,
   GridLookUpInfo As RepositoryItemGridLookUpAttribute.GridLookUpInfo)
  For Each ItemGridLookUpEdit In ItemGridLookUpEdits
   Init_GridLoockUP_Data_und_Columns(ItemGridLookUpEdit, DataSource, DisplayMember, ValueMember, GridLookUpInfo)
  Next
 End Sub

 Public Shared Sub Init_GridLoockUP_Data_und_Columns(ItemGridLookUpEdit As RepositoryItemGridLookUpEdit, DataSource As Object, DisplayMember As String, ValueMember As String,
   GridLookUpInfo As RepositoryItemGridLookUpAttribute.GridLookUpInfo)
  With ItemGridLookUpEdit
   .BeginUpdate()
   .ValueMember = ValueMember
   .DisplayMember = DisplayMember
   .DataSource = DataSource
   ' An empty NullText shows a blank editor when no value is selected.
   .NullText = ""
   .TextEditStyle = GridLookUpInfo.TextEditStyle
   With .View.OptionsView
    .ShowAutoFilterRow = GridLookUpInfo.ShowAutoFilterRow
    .ShowColumnHeaders = GridLookUpInfo.ShowColumnHeaders
    .ShowIndicator = GridLookUpInfo.ShowIndicator
   End With
   ' Called inside this item's update block; ColumnsToGridLookUp opens its own nested block as
   ' well.
   ColumnsToGridLookUp(ItemGridLookUpEdit, GridLookUpInfo.LookUpFelder)
   AddHandler .Popup, AddressOf EhGridLookUp_Popup
   .EndUpdate()
  End With
 End Sub

 Public Shared Sub ColumnsToGridLookUp(ItemGridLookUpEdit As RepositoryItemGridLookUpEditBase, LookUpFelder As RepositoryItemGridLookUpAttribute.GridLookUpFeldLst)
  Dim GesamtBreite As Integer = 0
  With ItemGridLookUpEdit
   .BeginUpdate()
   With .View.Columns
    ' Existing dropdown columns are removed first, so the view shows exactly the listed fields in
    ' their listed order.
    .Clear()
    Dim AnzahlOhneBreite As Integer = 0
    For Each Feld In LookUpFelder
     Dim Col As New GridColumn
     .Add(Col)
     Col.FieldName = Feld.Name
     Col.Name = Feld.Name
     Col.SortOrder = Feld.SortOrder
     Col.Caption = Feld.Caption
     Col.Visible = True
     Col.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
     Col.DisplayFormat.FormatString = Feld.FormatString
     ' A positive width is applied and locked with FixedWidth. A zero or negative width leaves the
     ' column free and sizes it to its content with BestFit.
     If Feld.Width > 0 Then
      Col.Width = Feld.Width
      Col.OptionsColumn.FixedWidth = True
      GesamtBreite += Feld.Width
     Else
      Col.OptionsColumn.FixedWidth = False
      Col.BestFit()
      AnzahlOhneBreite += 1
     End If
    Next
    GesamtBreite += AnzahlOhneBreite * 150
   End With
   .EndUpdate()
  End With
 End Sub

 ''' <summary>
 ''' When the popup opens, its columns without a fixed width are fitted to their content again
 ''' (fixed columns keep the width ColumnsToGridLookUp gave them).
 ''' </summary>
 Private Shared Sub EhGridLookUp_Popup(sender As Object, e As EventArgs)
  ' The sender here is the editor instance, not the repository item; any other sender is ignored.
  Dim Edit = TryCast(sender, DevExpress.XtraEditors.GridLookUpEdit)
  If Edit Is Nothing Then Exit Sub
  For Each Col As GridColumn In Edit.Properties.View.Columns
   If Not Col.OptionsColumn.FixedWidth Then Col.BestFit()
  Next
 End Sub

End Class
End Namespace
