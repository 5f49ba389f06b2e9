' Extension methods that set up an XtraGrid GridView and search its rows. They add unbound
' columns, switch visibility, read-only and edit flags per column, set footer and group summaries,
' format conditions, sort and group order, colors, add/delete and selection options, and find rows
' by cell values or by row object. The module has no state of its own, so every setting goes onto
' the passed view, its columns, their repository items or its OptionsView/OptionsBehavior objects.
' Several overloads hand off to one worker: the ParamArray _Spalten_ReadOnly_Alle_Ausser calls its
' four-argument form, and FindFirstRow(column, value) calls the multi-column search. Init_Sort and
' Init_Gruppen wrap their sort and group changes in BeginUpdate/EndUpdate so the view recalculates
' once.
Imports System.Reflection
Imports DevExpress.Data
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx
Imports DorraLor.En
Imports DorraLor.Helpers

Namespace Extensions

    ''' <summary>
    ''' All members except _Init_FormatStyleCondition and Init_Gruppen carry the Extension attribute
    ''' and are called as View.Method(...); those two are called as plain module functions.
    ''' </summary>
    Public Module ExtensionsGridView

        ''' <summary>
        ''' Wird in SQLDataRank.DataviewConifg benötigt
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function AddUnboundColumnRs(View As GridView, FieldName As String, Caption As String, UnboundDataType As System.Type, Optional CreateDefaultRepository As Boolean = True _
             ) As GridColumn

            ' Non-generic entry point; it creates a plain GridColumn through the generic overload
            ' below.
            Return AddUnboundColumnRs(Of GridColumn)(View, FieldName, Caption, UnboundDataType, CreateDefaultRepository)
        End Function

        ''' <summary>
        ''' T must have a parameterless constructor, so a derived column class can be created here
        ''' and returned with its own type.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function AddUnboundColumnRs(Of T As {GridColumn, New})(View As GridView, FieldName As String, Caption As String, UnboundDataType As System.Type, Optional CreateDefaultRepository As Boolean = True _
             ) As T

            Dim g As New T
            With g
                ' The "col" prefix gives a predictable Name; the ColumnInfo overload replaces it
                ' with its own prefix afterwards.
                .Name = "col" & FieldName
                .FieldName = FieldName
                .Caption = Caption
                .UnboundDataType = UnboundDataType
                ' With CreateDefaultRepository False the column keeps whatever ColumnEdit the new
                ' instance has.
                If CreateDefaultRepository Then
                    .ColumnEdit = FktColumnInfoRepositoryItem.GetRepositoryItemFromDataType(UnboundDataType, False)
                End If

                ' The column is added to the view before it is made visible, so Visible is set on
                ' a column that already belongs to View.Columns.
                View.Columns.Add(g)
                .Visible = True
            End With

            Return g
        End Function


        ''' <summary>
        ''' Fügt eine neue Spalte ohne DB-Bezug hinzu. Füllen über RowOnCalc-Funktion zu machen! 
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function AddUnboundColumnRs(View As GridView, TypeColumnInfos As TypeColumnInfos, PropName As String) As GridColumn
            ' Resolves the ColumnInfo by property name from the type's dictionary and hands it to
            ' the ColumnInfo overload.
            Dim ColInfo As ColumnInfo = TypeColumnInfos.ColumnInfoDic(PropName)
            Return View.AddUnboundColumnRs(TypeColumnInfos, ColInfo)
        End Function

        ''' <summary>
        ''' Builds the column through the basic overload without a default editor. It then
        ''' overwrites name, captions, fixing, width and editor from the ColumnInfo, so the editor
        ''' comes from the column's metadata rather than from its bare data type.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function AddUnboundColumnRs(View As GridView, TypeColumnInfos As TypeColumnInfos, ColumnInfo As ColumnInfo) As GridColumn
            Dim res As GridColumn = View.AddUnboundColumnRs(ColumnInfo.FieldName, ColumnInfo.Display.ShortName, ColumnInfo.DataType, False)

            ' Caption is the short display name, while CustomizationCaption carries the full
            ' caption for the column chooser.
            res.Caption = ColumnInfo.Display.ShortName
            res.CustomizationCaption = ColumnInfo.Caption
            ' Replaces the "col" prefix set by the generic overload with
            ' FktColumnInfoGridView.PraefixColumnName, so code that finds these columns by Name
            ' must use that prefix.
            res.Name = FktColumnInfoGridView.PraefixColumnName & ColumnInfo.FieldName

            res.Fixed = ColumnInfo.GridColumnInfo.FixedStyle
            res.Width = ColumnInfo.GridColumnInfo.Width

            ' Passing TypeColumnInfos as well as ColumnInfo lets the editor depend on the owning
            ' type, not just on the single field.
            res.ColumnEdit = FktColumnInfoRepositoryItem.GetRepositoryItemFromColumnInfo(TypeColumnInfos, ColumnInfo, True)
            Return res
        End Function
#Region "Grid_Ein-/Ausblenden"


        ''' <summary>
        ''' Shows (Wie True) or hides (Wie False) each named column; each name is looked up through
        ''' View.Columns.Item.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Spalten_EinAusblenden(View As GridView, Wie As Boolean, ParamArray SpaltenNamen() As String)
            For i As Integer = 0 To SpaltenNamen.Length - 1
                Dim SpaltenName As String = SpaltenNamen(i)

                View.Columns.Item(SpaltenName).Visible = Wie
            Next
        End Sub
#End Region


#Region "Grid_ReadOnly"

        ''' <summary>
        ''' Sets read-only at two levels, on the column's repository item and on OptionsColumn, so
        ''' both places that hold the flag agree.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Spalten_ReadOnly(View As GridView, [ReadOnly] As Boolean, ParamArray SpaltenNamen() As String)
            For i As Integer = 0 To SpaltenNamen.Length - 1
                Dim SpaltenName As String = SpaltenNamen(i)
                Dim Col As GridColumn = View.Columns.Item(SpaltenName)
                ' A repository item is an object: if several columns share one instance, changing
                ' its ReadOnly here changes it for all of them.
                If Col.ColumnEdit IsNot Nothing Then Col.ColumnEdit.ReadOnly = [ReadOnly]
                Col.OptionsColumn.ReadOnly = [ReadOnly]
            Next
        End Sub

        ''' <summary>
        ''' Pattern-based form: each column's FieldName is matched against the given names with
        ''' CompareRank in the given mode, and every column with at least one match is changed and
        ''' returned.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function _Spalten_ReadOnly(View As GridView, [ReadOnly] As Boolean, SpaltenNamen As IEnumerable(Of String), ModeStringCompare As ModeStringCompare) As _
         List(Of GridColumn)
            Dim Res As New List(Of GridColumn)

            For Each Col As GridColumn In View.Columns
                ' A column counts as matched when CompareRank returns at least one element for its
                ' FieldName.
                If Col.FieldName.CompareRank(SpaltenNamen, ModeStringCompare, StringComparison.Ordinal, True).Count > 0 Then
                    If Col.ColumnEdit IsNot Nothing Then Col.ColumnEdit.ReadOnly = [ReadOnly]
                    Col.OptionsColumn.ReadOnly = [ReadOnly]
                    Res.Add(Col)
                End If
            Next
            ' The returned list tells the caller exactly which columns this call changed, for
            ' example to revert them later.
            Return Res
        End Function

        ''' <summary>
        ''' Alle Spalten bis auf die einstellen
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Spalten_ReadOnly_Alle_Ausser(View As GridView, [ReadOnly] As Boolean, ParamArray SpaltenNamen() As String)

            ' The ParamArray form passes AllowEditAnpassen False, so it leaves each column's
            ' AllowEdit untouched.
            _Spalten_ReadOnly_Alle_Ausser(View, [ReadOnly], SpaltenNamen, False)
        End Sub

        ''' <summary>
        ''' Inverse selection: every column whose FieldName is not in SpaltenNamen is changed. Names
        ''' are compared with FieldName using OrdinalIgnoreCase, whereas the ParamArray methods
        ''' above look columns up through View.Columns.Item.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Spalten_ReadOnly_Alle_Ausser(View As GridView, [ReadOnly] As Boolean, SpaltenNamen() As String, AllowEditAnpassen As Boolean)

            For Each Col As GridColumn In View.Columns

                If Not SpaltenNamen.Contains(Col.FieldName, StringComparison.OrdinalIgnoreCase) Then
                    Col.OptionsColumn.ReadOnly = [ReadOnly]
                    ' With AllowEditAnpassen True, AllowEdit becomes the opposite of ReadOnly;
                    ' ReadOnly True gives AllowEdit False, so the cell does not open an editor at
                    ' all.
                    If AllowEditAnpassen Then Col.OptionsColumn.AllowEdit = Not [ReadOnly]
                    If Col.ColumnEdit IsNot Nothing Then Col.ColumnEdit.ReadOnly = [ReadOnly]
                End If
            Next
        End Sub

#End Region
#Region "Grid_Allow_Edit"
        ''' <summary>
        ''' Only OptionsColumn.AllowEdit changes; the ReadOnly flags and the repository item stay as
        ''' they are.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Spalten_AllowEdit(View As GridView, AllowEdit As Boolean, ParamArray SpaltenNamen() As String)
            For i As Integer = 0 To SpaltenNamen.Length - 1
                Dim SpaltenName As String = SpaltenNamen(i)
                Dim Col As GridColumn = View.Columns.Item(SpaltenName)
                Col.OptionsColumn.AllowEdit = AllowEdit


            Next
        End Sub

        ''' <summary>
        ''' Für alle den Edit-Modus anpassen, ausser für denn angegebenen Spalten
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Spalten_AllowEdit_Alle_Ausser(View As GridView, AllowEdit As Boolean, ParamArray SpaltenNamen() As String)
            ' As in _Spalten_ReadOnly_Alle_Ausser, the excluded names are compared with FieldName
            ' ignoring case, and the listed columns keep their current AllowEdit.
            For Each Col As GridColumn In View.Columns
                If Not SpaltenNamen.Contains(Col.FieldName, StringComparison.OrdinalIgnoreCase) Then
                    Col.OptionsColumn.AllowEdit = AllowEdit
                End If
            Next


        End Sub


        ''' <summary>
        ''' One-way sync: columns marked ReadOnly lose AllowEdit, but no column gets AllowEdit back,
        ''' so call it after the read-only flags are final.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Sub _Spalten_NotAllowEdit_WennReadOnly(View As GridView)
            For Each Col As GridColumn In View.Columns
                With Col.OptionsColumn
                    If .ReadOnly Then .AllowEdit = False
                End With
            Next
        End Sub

#End Region
#Region "Grid_Summen"

        ''' <summary>
        ''' Each column gets its summary with the footer switch off, and the footer is turned on
        ''' once after the loop, even when ColumnNames is empty.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Sub _Init_Summen_Spalten(View As GridView, ColumnNames As IEnumerable(Of String), _
        Optional SummaryItemType As SummaryItemType = DevExpress.Data.SummaryItemType.Sum, Optional DisplayFormat As String = "{0}")
            For Each ColumName In ColumnNames
                Call _Init_Summen_Spalte(View, ColumName, SummaryItemType, DisplayFormat, False)
            Next
            View.OptionsView.ShowFooter = True
        End Sub

        ''' <summary>
        ''' Achtung: Lässt sich die Summen-Einblendung verhindern!
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function _Init_Summen_Spalte(View As GridView, ColumnName As String, _
           Optional SummaryItemType As SummaryItemType = DevExpress.Data.SummaryItemType.Sum, Optional DisplayFormat As String = "{0}", _
                                Optional SummenzeileEinblenden As Boolean = True) As GridSummaryItem
            ' Configures the column's own footer summary item. DisplayFormat is a composite format
            ' with the summary value as {0}; for example "Summe: {0:n2}" shows a sum with two
            ' decimals.
            Dim Col As GridColumn = View.Columns(ColumnName)

            With Col.SummaryItem
                .FieldName = ColumnName
                .SummaryType = SummaryItemType
                .DisplayFormat = DisplayFormat
            End With
            ' With SummenzeileEinblenden False the item is configured but the footer setting stays
            ' as it was, so the summary is only seen if the footer is shown elsewhere.
            If SummenzeileEinblenden Then View.OptionsView.ShowFooter = True

            ' The configured item is returned so the caller can adjust it further.
            Return Col.SummaryItem
        End Function

#End Region
#Region "Format Style Condition"
        ''' <summary>
        '''  Erstellt eine neue StyleFormatCondition.
        ''' </summary>
        ''' <param name="View">Die View, der die neu erstellte StyleFormatCondition hinzugefügt werden soll.</param>
        ''' <param name="ColName">Der FieldName der Spalte für welche die StyleFormatCondition gelten soll.</param>
        ''' <param name="Bedingung">Die Bedingung für die Anwendung der StyleFormatCondition.</param>
        Function _Init_FormatStyleCondition(View As GridView, ColName As String, Bedingung As FormatConditionEnum, Optional BackColor As Color = Nothing,
            Optional ForeColor As Color = Nothing, Optional Value1 As Object = Nothing, Optional Value2 As Object = Nothing,
            Optional GesamteZeile As Boolean = True) As StyleFormatCondition

            ' Die Spalte herausfinden.
            Dim c As GridColumn = View.Columns(ColName)
            ' Returns Nothing when no column matches ColName, so callers must check the result;
            ' the condition is only added to the view when the column exists.
            Dim f As StyleFormatCondition = Nothing
            ' Wenn die Spalte gefunden wird die Format Style Condition hinzufügen.
            If c IsNot Nothing Then
                ' Value1 and Value2 are the operands of Bedingung: Between uses both, Equal only
                ' Value1. The Nothing in third place is the condition's tag.
                f = New StyleFormatCondition(Bedingung, c, Nothing, Value1, Value2)

                ' Nothing for a Color is its default empty value, so an omitted color skips this
                ' block and UseBackColor stays off, leaving the grid's own background.
                If BackColor <> Nothing Then
                    f.Appearance.BackColor = BackColor
                    f.Appearance.Options.UseBackColor = True
                End If

                If ForeColor <> Nothing Then
                    f.Appearance.ForeColor = ForeColor
                    f.Appearance.Options.UseForeColor = True
                End If

                ' GesamteZeile True paints the whole row when the condition holds; False paints
                ' only the cell of column c.
                f.ApplyToRow = GesamteZeile
                View.FormatConditions.Add(f)
            End If

            Return f
        End Function


        ''' <summary>
        ''' Ermöglicht zum Ausdruck passende Zeilen einzufärben
        ''' </summary>
        ''' <example>Einfärben von Negativen Beträgen. Im Ausdruck "xxx &lt; 0" der StyleFormatCondition die Spalte angeben</example>
        <System.Runtime.CompilerServices.Extension()>
        Function _Init_FormatStyleCondition_Expression(View As GridView, Expression As String, ColName As String,
            Optional BackColor As Color = Nothing, Optional ForeColor As Color = Nothing) As StyleFormatCondition
            ' Reuses the row-wide overload and then narrows it. ApplyToRow False plus a Column
            ' means only that column's cell is colored, while the expression can still refer to
            ' other fields; for example "[Amount] < 0" with ColName "Amount" colors only the
            ' negative amounts.
            Dim f As StyleFormatCondition = _Init_FormatStyleCondition_Expression(View, Expression, BackColor, ForeColor)
            f.ApplyToRow = False
            f.Column = View.Columns(ColName)
            Return f
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Function _Init_FormatStyleCondition_Expression(View As GridView, Expression As String,
            Optional BackColor As Color = Nothing, Optional ForeColor As Color = Nothing) As StyleFormatCondition
            ' A bare condition with no column: with ApplyToRow True the expression is evaluated
            ' per row and the whole row gets the appearance.
            Dim f As New StyleFormatCondition

            If BackColor <> Nothing Then
                f.Appearance.BackColor = BackColor
                f.Appearance.Options.UseBackColor = True
            End If

            If ForeColor <> Nothing Then
                f.Appearance.ForeColor = ForeColor
                f.Appearance.Options.UseForeColor = True
            End If

            f.ApplyToRow = True
            ' Condition must be Expression for the Expression text to be used; the text uses
            ' DevExpress criteria syntax and refers to fields by name.
            f.Condition = FormatConditionEnum.Expression
            f.Expression = Expression
            View.FormatConditions.Add(f)
            ' The same object that was added to FormatConditions is returned, so later changes to
            ' it, as in the column overload, still affect the view.
            Return f

        End Function
#End Region
#Region "Sortieren"
        ''' <summary>
        ''' Sets up to three sort levels in one step, and the first Anz_Cols_Gruppieren of them also
        ''' become group levels. Example: Col1 "A", Col2 "B" and Anz_Cols_Gruppieren 1 group by A
        ''' and sort the rows by B inside each group.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub Init_Sort(View As GridView, Col1 As String, Optional SortOrder1 As ColumnSortOrder = ColumnSortOrder.Ascending,
                             Optional Col2 As String = "", Optional SortOrder2 As ColumnSortOrder = ColumnSortOrder.Ascending,
                             Optional Col3 As String = "", Optional SortOrder3 As ColumnSortOrder = ColumnSortOrder.Ascending,
                             Optional Anz_Cols_Gruppieren As Integer = 0)
            ' Anz auf bis zu drei Spalten beschränken, alle Spalten die noch kommen sind im Kontext der Gruppierung
            Dim AnzSortierSpalten As Integer = 1
            ' An empty Col2 or Col3 means that level is not used; Col1 is always required.
            If Col2 <> "" Then AnzSortierSpalten += 1
            If Col3 <> "" Then AnzSortierSpalten += 1

            ' BeginUpdate/EndUpdate frame the replacement so the view recalculates once instead of
            ' once per level.
            View.BeginUpdate()

            ' The array holds exactly the filled levels: with Col2 and Col3 both given it has
            ' three entries, with only Col2 it has two.
            Dim ColSortInfoArray(AnzSortierSpalten - 1) As GridColumnSortInfo
            ' Add column infos as soon as they are not blank og gelten als Group-Level
            ColSortInfoArray(0) = New GridColumnSortInfo(View.Columns(Col1), SortOrder1)
            ' Columns are looked up through View.Columns(name), and each GridColumnSortInfo pairs
            ' that column with its direction.
            If Col2 <> "" Then ColSortInfoArray(1) = New GridColumnSortInfo(View.Columns(Col2), SortOrder2)
            If Col3 <> "" Then ColSortInfoArray(2) = New GridColumnSortInfo(View.Columns(Col3), SortOrder3)

            ' Finally, assign the array of groups to the appropriate DataController property.
            View.SortInfo.ClearAndAddRange(ColSortInfoArray, Anz_Cols_Gruppieren)
            View.EndUpdate()
        End Sub
#End Region
#Region "Gruppen"

        ''' <summary>
        ''' Fasst alle Spalten zur Gruppierung zusammen. Die 1. Spalte wird quasi als Oberste Gruppierung verwendet, Damit die Gruppierung auch tatsächlich angezeigt wird, die zu gruppierenden Spalten. Die Gruppierungsspalten werden auch als ErsteSortierSpalten angewendet.
        ''' </summary>
        Public Sub Init_Gruppen(View As GridView, ByVal GroupPanel_EinAusBlenden As Boolean, ParamArray ColumnFeldNamen() As String)

            ' Every named column becomes both an ascending sort level, in the given order, and a
            ' group level, because the group count passed to ClearAndAddRange equals the number of
            ' names; the first name is the outermost group.
            View.BeginUpdate()

            ' The array length follows the argument count, so with no names an empty array is
            ' passed and all sorting and grouping is cleared.
            Dim ColSortInfoArray(ColumnFeldNamen.Length - 1) As GridColumnSortInfo

            For i As Integer = 0 To ColumnFeldNamen.Length - 1
                ColSortInfoArray(i) = New GridColumnSortInfo(View.Columns(ColumnFeldNamen(i)), DevExpress.Data.ColumnSortOrder.Ascending)
            Next

            ' Finally, assign the array of groups to the appropriate DataController property.
            View.SortInfo.ClearAndAddRange(ColSortInfoArray, ColumnFeldNamen.Length)

            ' With GroupPanel_EinAusBlenden True the group panel is shown only when grouping
            ' actually took effect (GroupCount above zero); with False it is always hidden.
            If GroupPanel_EinAusBlenden = True Then
                View.OptionsView.ShowGroupPanel = View.GroupCount > 0
            Else
                View.OptionsView.ShowGroupPanel = False
            End If

            ' EndUpdate releases the single recalculation for the grouping and the panel change.
            View.EndUpdate()

        End Sub

#End Region
#Region "Gruppen_Summen"

        ''' <summary>
        ''' Füge dem View einer Summenspalte hinzu, die in einer gruppierten Spalte unten steht
        ''' </summary>
        ''' <param name="DisplayFormat">Zum gruppierten Summenspalten als Kopf z.B. die Anzahl des Felds "Anz x Liter Wein Rot" ausgeben. Dort zum Aufruf der Griduntergruppe {V1} angegeben werden. Summenspalten als Kopf z.B. Summe der Gesamtsumme ausgeben. Dort zum Aufruf der Griduntergruppe {V0} angegeben werden.</param>
        <System.Runtime.CompilerServices.Extension()>
        Sub _Init_Gruppen_Summen(View As GridView, FN As String, SummaryItemType As SummaryItemType, Optional DisplayFormat As String = "{0}")
            ' Adds a group summary of SummaryItemType over field FN, shown under column FN in each
            ' group. The created item is not returned, so any later change must go through
            ' View.GroupSummary.
            Dim gsi As GridGroupSummaryItem = View.GroupSummary.Add(SummaryItemType, FN, View.Columns(FN), DisplayFormat)


        End Sub


#End Region
#Region "Color"
        ''' <summary>
        ''' Einzelnen Spalte mit einer Rumpfpunktfarbe einfärben
        ''' </summary>
        ''' <param name="ForeColor_Auf_Black"> Ist der Grundton zu schwarz, wird die Schriftfarbe zu schwarz gesetzt. Bei starken Farben entsteht der auffällige Kontrast.</param>
        ''' <remarks>View.Columns(ColumnName).ColumnEdit.Appearance.BackColor  funktioniert nur beim Access</remarks>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Init_Column_BackColor(View As GridView, ColumnName As String, BackColor As System.Drawing.Color, Optional ForeColor_Auf_Black As Boolean = True)
            ' allgemein
            View.Columns(ColumnName).AppearanceCell.BackColor = BackColor

            ' Sets the cell background through the column's AppearanceCell. With the default
            ' ForeColor_Auf_Black True the text color is also forced to black, overwriting any
            ' text color set earlier.
            If ForeColor_Auf_Black Then
                View.Columns(ColumnName).AppearanceCell.ForeColor = Color.Black
            End If
        End Sub

        ''' <summary>
        ''' Alle Spalten mit der gleichen Rumpfpunktfarbe einfärben
        ''' </summary>
        ''' <param name="BackColor">Die Farbe als Hintergrund der Spalten setzen</param>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Init_Column_BackColor(View As GridView, BackColor As System.Drawing.Color, ParamArray ColumnNames() As String)
            ' Calls the single-column version without the last argument, so every listed column
            ' also gets black text.
            For Each ColumnName As String In ColumnNames
                _Init_Column_BackColor(View, ColumnName, BackColor)
            Next
        End Sub

        ''' <summary>
        ''' Einzelnen Spalte mit einer Rumpfpunktfarbe einfärben
        ''' </summary>
        ''' <remarks>View.Columns(ColumnName).ColumnEdit.Appearance.BackColor  funktioniert nur beim Access</remarks>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Init_Column_ForColor(View As GridView, ColumnName As String, ForeColor As System.Drawing.Color)
            ' allgemein
            View.Columns(ColumnName).AppearanceCell.ForeColor = ForeColor
        End Sub
        ''' <summary>
        ''' Alle Spalten mit der gleichen Rumpfpunktfarbe einfärben
        ''' </summary>
        ''' <remarks>View.Columns(ColumnName).ColumnEdit.Appearance.BackColor  funktioniert nur beim Access</remarks>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub _Init_Column_ForeColor(View As GridView, ForeColor As System.Drawing.Color, ParamArray ColumnNames() As String)
            ' Applies the same text color to each listed column through _Init_Column_ForColor; the
            ' background stays unchanged.
            For Each ColumnName As String In ColumnNames
                _Init_Column_ForColor(View, ColumnName, ForeColor)
            Next
        End Sub
#End Region

#Region "Allow"
        ''' <summary>
        ''' Sets the add, delete, editable and read-only flags together. Add and delete go through
        ''' FktDx.Hole_DX_Bool, while Editable and ReadOnly are assigned directly as Booleans.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub Init_Allow(View As GridView, AllowAddRows As Boolean, AllowDeleteRows As Boolean,
                              Optional NewItemRowPosition As NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom,
                              Optional Editable As Boolean = True, Optional [ReadOnly] As Boolean = False)
            With View
                .OptionsBehavior.AllowAddRows = FktDx.Hole_DX_Bool(AllowAddRows)
                .OptionsBehavior.AllowDeleteRows = FktDx.Hole_DX_Bool(AllowDeleteRows)
                .OptionsBehavior.Editable = Editable
                .OptionsBehavior.ReadOnly = [ReadOnly]
                ' The new-item row position only applies when adding is allowed; otherwise the row
                ' is set to None regardless of the argument.
                If AllowAddRows Then
                    .OptionsView.NewItemRowPosition = NewItemRowPosition
                Else
                    .OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.None
                End If
            End With
        End Sub

        ''' <summary>
        ''' False when focus is on a group row, on the new-item row or on no row at all, since
        ''' IsDataRow only accepts handles of data rows.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function IsFocusedRowDataRow(View As GridView) As Boolean
            Return View.IsDataRow(View.FocusedRowHandle)
        End Function
#End Region

#Region "Selektionsart"
        ''' <summary>
        ''' anwendung über : GridView.OptionsSelection.MultiSelect = False
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub Init_Selection(View As GridView, MultiSelect As Boolean, MultiSelectMode As GridMultiSelectMode, EditorShowMode As DevExpress.Utils.EditorShowMode, _
            Optional CheckEditSelectorColumnWidth As Integer = 30)
            ' MultiSelectMode and the selector width only matter when MultiSelect is True; the
            ' width is used for the checkbox selector column.
            With View.OptionsSelection
                .MultiSelect = MultiSelect
                .MultiSelectMode = MultiSelectMode
                .CheckBoxSelectorColumnWidth = CheckEditSelectorColumnWidth
            End With
            ' EditorShowMode, which decides when a cell editor opens, lives on OptionsBehavior
            ' rather than OptionsSelection.
            View.OptionsBehavior.EditorShowMode = EditorShowMode
        End Sub
#End Region

#Region "ColumnEdit-Typ" 'https://www.devexpress.com/Support/Center/Question/Details/Q108746

        ''' <summary>
        ''' Generic shortcut that passes GetType(Typ) to the Type overload.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function Hat_ColumnEdits_Mit_Typ(Of Typ As RepositoryItem)(View As GridView, NurSichtbare As Boolean) As Integer
            Return Hat_ColumnEdits_Mit_Typ(View, GetType(Typ), NurSichtbare)
        End Function

        ''' <summary>
        ''' Counts memo editors; a result above zero tells the caller that a column, or a visible
        ''' one when NurSichtbare is set, uses multi-line text.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function Hat_ColumnEdits_Mit_Typ_Memo(View As GridView, NurSichtbare As Boolean) As Integer
            Return Hat_ColumnEdits_Mit_Typ(View, GetType(RepositoryItemMemoEdit), NurSichtbare)
        End Function

        ''' <summary>
        ''' Counts columns whose ColumnEdit is of type tRPI or derived from it; columns without an
        ''' explicit editor are never counted.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function Hat_ColumnEdits_Mit_Typ(View As GridView, tRPI As System.Type, NurSichtbare As Boolean) As Integer
            Dim Anz As Integer = 0
            For Each Col As GridColumn In View.Columns
                If Col.ColumnEdit IsNot Nothing Then

                    If tRPI.IsAssignableFrom(Col.ColumnEdit.GetType) Then
                        ' With NurSichtbare False every matching column counts; with True hidden
                        ' ones are skipped. Example: two memo columns, one of them hidden, give 2
                        ' and 1.
                        If Not NurSichtbare Or Col.Visible Then
                            Anz += 1
                        End If
                    End If
                End If
            Next
            Return Anz
        End Function

#End Region

        ''' <summary>
        ''' True if any of three filters is present: a criteria object, a filter string, or text in
        ''' the find panel.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function HasFilter(GridView As GridView) As Boolean
            ' VB's "=" treats Nothing and "" as equal, so a Nothing ActiveFilterString also counts
            ' as no filter.
            If GridView.ActiveFilterCriteria Is Nothing AndAlso GridView.ActiveFilterString = "" AndAlso
               String.IsNullOrEmpty(GridView.FindFilterText) Then
                Return False
            Else
                Return True
            End If
        End Function


        ''' <summary>
        ''' Visible picks which set is returned: True gives the shown columns, False the hidden
        ''' ones, both in View.Columns order.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function Hole_VisibleColumns(View As GridView, Visible As Boolean) As List(Of GridColumn)
            Dim Res As New List(Of GridColumn)
            For Each Col As GridColumn In View.Columns
                If Visible = Col.Visible Then Res.Add(Col)
            Next
            Return Res
        End Function

        ''' <summary>
        ''' <see cref="ExtensionsColumnView.RowAs"/>
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Function GetRow(Of T)(View As GridView, RowHandle As Integer) As T
            ' The row object is converted to T on return: a row of another type makes the
            ' conversion fail, and Nothing converts to T's default.
            Return View.GetRow(RowHandle)
        End Function

        ''' <summary>
        ''' Changes only the header alignment of every column; cell text alignment stays as it is.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub CenterColumnHeaders(View As GridView)
            For Each col As GridColumn In View.Columns
                col.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
            Next
        End Sub

        ''' <summary>
        ''' Same conversion rule as GetRow(Of T), applied to the focused row.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetFocusedRow(Of T)(View As GridView) As T
            Return View.GetFocusedRow()
        End Function

        ''' <summary>
        ''' Read-only shortcut: no adding or deleting, no new-item row, and view-level ReadOnly
        ''' True. Editable is passed through, so with Editable True cells can still be focused for
        ''' editing while their values stay read-only.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Sub MakeReadOnly(View As GridView, Editable As Boolean)
            Init_Allow(View, False, False, NewItemRowPosition.None, Editable, True)
        End Sub


        ' https://www.devexpress.com/support/center/question/details/Q314844/
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindFirstRow(View As GridView, ColumnName As String, Value As Object, Optional GotoFoundedRow As Boolean = True,
                                     Optional ByRef resRowHandle As Integer = -1) As Object

            ' Single-column form: wraps the name and value in one-element arrays and returns the
            ' row object, or Nothing if no row matches.
            Return FindFirstRow(View, {ColumnName}, {Value}, GotoFoundedRow, resRowHandle)


        End Function

        ''' <summary>
        ''' Linear scan over data rows 0 to DataRowCount - 1. A row matches when every listed
        ''' column's cell equals the value at the same index, compared with Object.Equals.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindFirstRow(View As GridView, ColumnNames As ICollection(Of String), Values As ICollection(Of Object), Optional GotoFoundedRow As Boolean = True,
                                     Optional ByRef resRowHandle As Integer = -1, Optional SelectRow As Boolean = True) As Object
            ' ColumnNames and Values are read by position, so both collections must keep the same
            ' order.
            Dim _Count As Int32 = ColumnNames.Count
            Dim colFeld(_Count - 1) As GridColumn
            For i As Int32 = 0 To _Count - 1
                ' Columns are resolved once by field name before the row loop, so the lookup is
                ' not repeated for every row.
                colFeld(i) = View.Columns.ColumnByFieldName(ColumnNames(i))
            Next

            For z As Int32 = 0 To View.DataRowCount - 1
                For y As Int32 = 0 To _Count - 1
                    Dim cellValue As Object = View.GetRowCellValue(z, colFeld(y))
                    ' Object.Equals also compares types: an Integer 5 in the cell and a Long 5 in
                    ' Values do not match, so Values must use the column's value type. Two Nothing
                    ' values do match.
                    If Not Object.Equals(cellValue, Values(y)) Then
                        ' Jumps to the label at the end of the outer loop body, skipping the match
                        ' handling and moving on to the next row.
                        GoTo nextRow
                    End If
                Next

                ' Only the first matching row is reported; resRowHandle keeps the caller's value
                ' (default -1) when nothing matches.
                resRowHandle = z
                ' Row was successfully found. Go to it and select it
                If GotoFoundedRow Then
                    ' UpdateCurrentRow posts pending edits of the current row before focus moves
                    ' away from it.
                    View.UpdateCurrentRow()
                    View.FocusedRowHandle = z
                    If SelectRow Then
                        ' Selected-Status setzen, wenn Sel immer nur eins sein kann
                        If View.SelectedRowsCount < 2 Then
                            View.ClearSelection()
                            View.SelectRow(z)
                        End If
                    End If
                End If
                ' Returns the row object of the found row, not its handle; the handle comes back
                ' through resRowHandle.
                Return View.GetRow(z)

nextRow:
            Next


            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the handle of the first data row for which row.Equals is true, so an overridden
        ''' Equals decides the match. Nothing or no match gives Int32.MinValue, the value XtraGrid
        ''' uses as an invalid row handle.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindRowHandleByRowObject(view As GridView, row As Object) As Integer
            If row Is Nothing Then
                Return Int32.MinValue
            End If

            For i As Integer = 0 To view.DataRowCount - 1
                If row.Equals(view.GetRow(i)) Then
                    Return i
                End If
            Next
            Return Int32.MinValue
        End Function
        ''' <summary>
        ''' Looks up a single key field, "Id" by default, and returns the row handle or -1.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindRowByKeyValue(GridView As GridView, KeyValue As Object, Optional KeyFieldname As String = "Id", Optional GoToRow As Boolean = True) As Int32
            Return GridView.FindRowByNameValues({KeyFieldname}, {KeyValue}, GoToRow)
        End Function
        ''' <summary>
        ''' https://www.devexpress.com/Support/Center/Question/Details/Q561883/how-to-find-specific-row-by-value-in-xtragrid
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function FindRowByNameValues(GridView As GridView, FieldNames As String(), Values As Object(), Optional GoToRow As Boolean = True) As Int32
            ' -1 stays as the result when no row matches; the scan stops at the first row where
            ' all fields equal their values.
            Dim FoundRowHandle As Int32 = -1
            For iRow As Int32 = 0 To GridView.DataRowCount - 1
                ' FieldNames.Count is the LINQ count of the array, i.e. its length, and Values
                ' must have at least as many entries.
                For iCol As Int32 = 0 To FieldNames.Count - 1
                    ' The string overload of GetRowCellValue resolves the field for every row, and
                    ' the same Object.Equals type rule as in FindFirstRow applies.
                    Dim lRowVal As Object = GridView.GetRowCellValue(iRow, FieldNames(iCol))
                    If Not Object.Equals(lRowVal, Values(iCol)) Then
                        GoTo NextRow
                    End If
                Next
                FoundRowHandle = iRow
                ' Exit For leaves the row loop, so FoundRowHandle holds the first match.
                Exit For
NextRow:
            Next
            ' Navigates only on a hit and only when GoToRow is set, through _Goto_Row with False
            ' as its second argument.
            If FoundRowHandle > -1 AndAlso GoToRow Then GridView._Goto_Row(FoundRowHandle, False)
            Return FoundRowHandle
        End Function


        ''' <summary>
        ''' Keeps focus on the same row object across a data refresh, even when the refresh moves
        ''' that row to another handle.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub RefreshDataAndKeepRow(GridView As GridView)
            ' The object is captured before RefreshData because afterwards the focused handle may
            ' point to a different row.
            Dim lrow = GridView.GetFocusedRow
            GridView.RefreshData()
            Dim lnewRowHandle As Int32 = GridView.FindRow(lrow)
            ' If the row no longer exists after the refresh, FindRow gives a handle that is not a
            ' data row, and focus stays where RefreshData left it.
            If GridView.IsDataRow(lnewRowHandle) Then GridView.FocusedRowHandle = lnewRowHandle
        End Sub
    End Module

End Namespace
