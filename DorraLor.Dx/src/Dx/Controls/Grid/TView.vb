' A DevExpress GridView subclass that wraps row deletion in cancelable events and confirmation
' prompts, mirrors the focused row object, and serves navigation state and commands through
' INavigation. DeleteRow, DeleteSelectedRows and DeleteAllItems share the
' KommtVonDeleteSelectedRows flag, so a bulk delete asks once for its whole scope instead of once
' per row. FocusedRowObjectReal follows FocusedRowObjectChanged and is cleared when no data rows
' remain. StatusChanged fires on focus, data source and row updates. Mouse handlers record a drag
' start box, commit edits on clicks and best-fit columns on a header border double-click.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports System.Drawing
Imports System.ComponentModel
Imports DorraLor.Dx.Controls.Grid.Merkmal_Suchhilfe
Imports DorraLor.Dx.Controls.Grid.Extensions
Imports DorraLor.En
Imports DorraLor.Extensions
Imports DorraLor.Dx.Controls.Grid.Helpers
Imports DorraLor.Interfaces
Imports System.ComponentModel.DataAnnotations

Namespace Dx.Controls.Grid

    Public Class TView
        Inherits GridView
        Implements INavigation

#Region "Events(mache them alle private)"

#Region "Why Cancel for ..."
        ''' <summary>Needed beacause InClick UpdatecurrentRow</summary>
        ''' <remarks>F12 Xpf?</remarks>
        Public Event FocusedRowUpdateCanceled As EventHandler

        ''' <summary>Why Cancel for ...</summary>
        ''' <remarks>F12 Xpf?</remarks>
        Public Event FocusedRowUpdateCanceling As EventHandler

        ''' <summary>
        ''' Raised by DeleteSelectedRows before its confirmation prompt; setting Cancel ends the
        ''' call with no prompt and no row removed.
        ''' </summary>
        Public Event DeletingSelectedRows As CancelEventHandler
        ''' <summary>
        ''' Raised by DeleteAllItems before its prompt; setting Cancel stops it the same way.
        ''' </summary>
        Public Event DeletingAllRows As CancelEventHandler
#End Region


#End Region

#Region "_SettingsTRS"
        ''' <summary>Holds Some TRS-Global Settings for the view.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        <DevExpress.[Utils].Serializing.XtraSerializableProperty(
            DevExpress.[Utils].Serializing.XtraSerializationVisibility.Content,
            DevExpress.[Utils].Serializing.XtraSerializationFlags.Cached)>
        Public ReadOnly Property _SettingsTRS As CSettingsView
            Get
                ' Created on first read, so the property never returns Nothing and the designer
                ' serializes the contents of one instance.
                If mTRSSettings Is Nothing Then mTRSSettings = New CSettingsView()
                Return mTRSSettings
            End Get
        End Property

        Private mTRSSettings As CSettingsView
#End Region

#Region "RStags"
        Public ReadOnly Property RsTags As SortedDictionary(Of String, Object)
            Get
                ' Created on first read and kept sorted by key; CheckAndAddTag_RowType stores into
                ' it.
                If _RsTags Is Nothing Then _RsTags = New SortedDictionary(Of String, Object)
                Return _RsTags
            End Get
        End Property

        Private _RsTags As SortedDictionary(Of String, Object)
#End Region

#Region "Ctor,Dispose,ViewName"

        Public Sub New()
            ' Chains to the other constructor with no owning grid.
            Me.New(Nothing)
        End Sub
        Public Sub New(ownerGrid As GridControl)
            MyBase.New(ownerGrid)
            ' The filter editor offers both the visual tree and the text form of the filter.
            OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        End Sub

        Protected Overrides ReadOnly Property ViewName() As String
            Get
                Return "TView"
            End Get
        End Property

        Protected Overrides Sub InitializeNew()
            MyBase.InitializeNew()
            ' Runs after the base defaults, so the settings from MeinStandard take precedence over
            ' them.
            MeinStandard()
        End Sub
#End Region

#Region "Cancel"

        Public Overrides Sub CancelUpdateCurrentRow()
            ' Captured before the base call, which discards the edits, so Canceled fires exactly
            ' when Canceling did.
            Dim me_FocusedRowModified = FocusedRowModified

            If me_FocusedRowModified Then RaiseEvent FocusedRowUpdateCanceling(Me, EventArgs.Empty)

            MyBase.CancelUpdateCurrentRow()

            If me_FocusedRowModified Then RaiseEvent FocusedRowUpdateCanceled(Me, EventArgs.Empty)
        End Sub

#End Region
        ''' <summary>
        ''' Shown in the property grid but marked read-only there; the getter only returns the base
        ''' collection.
        ''' </summary>
        <Browsable(True)>
        <[ReadOnly](True)>
        Public Overrides ReadOnly Property Columns As GridColumnCollection
            Get
                Return MyBase.Columns
            End Get
        End Property

        ''' <summary>Wir brauchen die Möglichkeit DeleteSelectedRows über DeleteRow zur Selected-Row heranzuziehen</summary>
        Private Property KommtVonDeleteSelectedRows As Boolean = False

#Region "DeleteRow"
        ''' <summary>
        ''' While DeleteSelectedRows or DeleteAllItems has set the flag, their single prompt already
        ''' covered this row. Otherwise the prompt is asked for the focused-row scope, whatever
        ''' rowHandle is, and a refusal leaves the row in place.
        ''' </summary>
        Public Overrides Sub DeleteRow(rowHandle As Integer)
            If Not KommtVonDeleteSelectedRows Then _
                If Not FktView.DoCheckSicherheitsabfrage(Me, _SettingsTRS.Sicherheitsabfrage, RowUmfangView.FocusedRow) Then Exit Sub
            MyBase.DeleteRow(rowHandle)
        End Sub
#End Region


#Region "DeleteSelectedRows"
        ''' <summary>
        '''Löschen tut alle selected Rows, wenn mehr als 1
        '''</summary>
        ''' <remarks>Führt Merkmalsabfrage nach Umständen aus und resetet für Merkmal=1, sodas nächstes Mal wieder vor dem Löschen nachgefragt wird.
        ''' Mit LöschenBedingung_Manuell bleibt Merkmal=1 false.
        ''' Ist nur eine Zeile selected wird vorher geschaut ob die Focusedrow dabei ist, sonst wird diese selectiert.
        '''</remarks>
        Public Overrides Sub DeleteSelectedRows()
            ' With nothing selected, the focused row becomes the selection; if the focused row is
            ' not a data row, nothing is deleted.
            If Me.SelectedRowsCount = 0 Then
                If Not IsFocusedRowDataRow() Then Exit Sub
                SelectRow(FocusedRowHandle)
            End If
            Dim Args = New CancelEventArgs()
            RaiseEvent DeletingSelectedRows(Me, Args)
            If Args.Cancel Then Exit Sub
            ' One prompt covers the whole selection; a refusal deletes nothing.
            If Not FktView.DoCheckSicherheitsabfrage(Me, _SettingsTRS.Sicherheitsabfrage, RowUmfangView.Selection) Then Exit Sub

#Disable Warning BC42029
            ' The flag suppresses the per-row prompt inside the base deletion. It is reset even if
            ' the base call throws.
            KommtVonDeleteSelectedRows = True
            Try
                MyBase.DeleteSelectedRows()
            Finally
                KommtVonDeleteSelectedRows = False
            End Try
#Enable Warning
        End Sub

#End Region

        Public Overrides Function UpdateCurrentRow() As Boolean
            Return MyBase.UpdateCurrentRow()
        End Function

#Region "MeinStandard"

        ''' <summary>
        ''' Standart-Einstellungen für die Ansicht definieren.
        ''' Allgemein, Spalten, Formate, Ansichtseinstellungen etc.
        ''' </summary>
        Protected Overridable Sub MeinStandard()

            FktView.MeinStandard(Me)

        End Sub
#End Region

        Public Overrides Sub BestFitColumns()
            ' FixedWidth columns would keep their width and auto width would fit all columns back
            ' into the view, so both are switched off for the base best fit and restored
            ' afterwards, inside one update block.
            BeginUpdate()

            ' Fix-Werte ganz aus
            Dim fixValues = New List(Of GridColumn)()
            ' Remembers which columns had FixedWidth, so only those get it back.
            For Each column As GridColumn In Columns
                If column.OptionsColumn.FixedWidth Then
                    fixValues.Add(column)
                    column.OptionsColumn.FixedWidth = False
                End If
            Next

            Dim columnAutoWidth As Boolean = OptionsView.ColumnAutoWidth
            OptionsView.ColumnAutoWidth = False
            MyBase.BestFitColumns()
            For Each column As GridColumn In fixValues
                column.OptionsColumn.FixedWidth = True
            Next

            OptionsView.ColumnAutoWidth = columnAutoWidth
            EndUpdate()
        End Sub


#Region "PopupMenuShowing"
        ''' <summary>Unterdrücken des HeaderPopup</summary>
        Private Sub Me_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles Me.PopupMenuShowing
            ' No menu means nothing to adjust, and the helper is not created.
            If e.Menu Is Nothing Then Exit Sub
            ' The helper receives the view and the event arguments; constructing it is the only
            ' work done here.
            Dim MenueHelper = New Helpers.ContextMenu.GridViewPopupMenueHelper(Me, e)
        End Sub

#End Region

        Public Function GetRowHandlesForUmfang(RowUmfangView As RowUmfangView) As List(Of Integer)
            ' Row handle and row lookups delegate to ExtensionsGridViewRows with this view, so
            ' callers reach them as instance methods.
            Return Global.DorraLor.Extensions.ExtensionsGridViewRows.GetRowHandlesForUmfang(Me, RowUmfangView)
        End Function

        Public Function GetRowsFromHandles(Of tRow)(RowHandles As IEnumerable(Of Integer)) As List(Of tRow)
            Return Global.DorraLor.Extensions.ExtensionsGridViewRows.GetRowsFromHandles(Of tRow)(Me, RowHandles)
        End Function


        Public Function GetRowsForUmfang(Of tRow)(RowUmfangView As RowUmfangView) As List(Of tRow)
            Return Global.DorraLor.Extensions.ExtensionsGridViewRows.GetRowsForUmfang(Of tRow)(Me, RowUmfangView)

        End Function

        ''' <summary>
        ''' Finds the first row whose column ColumnName holds Value and focuses it
        ''' (ExtensionsGridViewRows._Find_Row). True when found.
        ''' </summary>
        Public Function Find_Row(ColumnName As String, Value As Object) As Boolean
            Return Global.DorraLor.Extensions.ExtensionsGridViewRows._Find_Row(Me, ColumnName, Value)
        End Function

        Public Overrides Function ToString() As String
            ' Yields, for example, "gvOrders (TView)" for a view named gvOrders; a subclass shows
            ' its own type name.
            Return $"{Me.Name} ({Me.GetType.Name})"
        End Function

        Public Function CheckAndAddTag_RowType(RowType As Type) As Boolean
            ' The key is always the text "Type", so only the first call stores RowType. The result
            ' is True when a value was already present and False when this call added it.
            Dim Key As String = NameOf(Type)
            Dim Result = RsTags.ContainsKey(Key)
            If Not Result Then RsTags.Add(Key, RowType)
            Return Result
        End Function

        Public Event FocusedRowObjectRealChanged As EventHandler(Of FocusedRowObjectChangedEventArgs)
        ''' <summary>
        ''' Settable only within the assembly. The setter compares by reference, so assigning the
        ''' same object again raises no event.
        ''' </summary>
        Public Property FocusedRowObjectReal As Object
            Get
                Return _FocusedRowObjectReal
            End Get
            Friend Set(Value As Object)
                If _FocusedRowObjectReal Is Value Then Exit Property
                _FocusedRowObjectReal = Value
                OnFocusedRowObjectRealChanged()
            End Set
        End Property
        Private _FocusedRowObjectReal As Object

        Private Sub GridView_FocusedRowObjectChanged(sender As Object, e As FocusedRowObjectChangedEventArgs) Handles Me.FocusedRowObjectChanged
            ' Mirrors the base focused row object into FocusedRowObjectReal.
            FocusedRowObjectReal = e.Row
        End Sub

        Private Sub TView_RowCountChanged(sender As Object, e As EventArgs) Handles Me.RowCountChanged
            ' An empty view clears the focused object and raises FocusedRowObjectRealChanged with
            ' Nothing, unless the object was already Nothing.
            If DataRowCount = 0 Then FocusedRowObjectReal = Nothing
        End Sub

        Private Sub GridView_DataSourceChanged(sender As Object, e As EventArgs) Handles Me.DataSourceChanged
            ' Same reset after a new data source that brings no rows.
            If DataRowCount = 0 Then FocusedRowObjectReal = Nothing
        End Sub

        Private Function OnFocusedRowObjectRealChanged() As FocusedRowObjectChangedEventArgs
            ' The arguments pair the current focused row handle with the new object.
            Dim e = New FocusedRowObjectChangedEventArgs(FocusedRowHandle, FocusedRowObjectReal)
            OnFocusedRowObjectRealChanged(e)
            Return e
        End Function

        Public Sub OnFocusedRowObjectRealChanged(e As FocusedRowObjectChangedEventArgs)
            RaiseEvent FocusedRowObjectRealChanged(Me, e)
        End Sub

#Region "Interface IrsNavigation"
        Public Event StatusChanged As EventHandler Implements INavigation.StatusChanged

        ''' <summary>
        ''' Implemented privately, so the caption is reachable only through INavigation; it returns
        ''' the view caption.
        ''' </summary>
        Private ReadOnly Property Caption As String Implements INavigation.Caption
            Get
                Return ViewCaption
            End Get
        End Property

        Public ReadOnly Property HasDataSource As Boolean Implements INavigation.HasDataSource
            Get
                Return DataSource IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property HasDataSourceCountGt0 As Boolean Implements INavigation.HasDataSourceCountGt0
            Get
                ' False both without a data source and with an empty one.
                Return HasDataSource AndAlso DataRowCount > 0
            End Get
        End Property

        Public ReadOnly Property HasValidCurrentRow As Boolean Implements INavigation.HasValidCurrentRow
            Get
                Return HasDataSource And IsFocusedRowDataRow()
            End Get
        End Property


        Private Function GetRealBoolean(Value As DevExpress.Utils.DefaultBoolean) As Boolean
            ' DefaultBoolean.Default and DefaultBoolean.False both yield False.
            Return Value = DevExpress.Utils.DefaultBoolean.True
        End Function


        Public ReadOnly Property CanEditCurrentRow As Boolean Implements INavigation.CanEditCurrentRow
            Get
                ' Does not look at the focused row, unlike the delete and copy checks.
                Return Not OptionsBehavior.ReadOnly AndAlso DataSource IsNot Nothing AndAlso OptionsBehavior.Editable
            End Get
        End Property

        Public ReadOnly Property CanDeleteCurrentRow As Boolean Implements INavigation.CanDeleteCurrentRow
            Get
                ' AllowDeleteRows must be explicitly True, because Default makes this False; a
                ' focused data row is also required.
                Return Not OptionsBehavior.ReadOnly AndAlso _
                       DataSource IsNot Nothing AndAlso _
                       GetRealBoolean(OptionsBehavior.AllowDeleteRows) AndAlso _
                       IsFocusedRowDataRow()
            End Get
        End Property

        ''' <summary>Nur nicht wenn ReadOnly, DataSource=Nothing, AllowDeleteRows gesetzt ist.</summary>
        Public ReadOnly Property CanAddNewRow As Boolean Implements INavigation.CanAddNewRow
            Get
                ' Only an explicit AllowAddRows of False blocks adding, so Default permits it, the
                ' opposite of the delete rule.
                Return Not OptionsBehavior.ReadOnly AndAlso _
                       DataSource IsNot Nothing AndAlso _
                       Not OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False
            End Get
        End Property

        Public ReadOnly Property CanCopyCurrentRow As Boolean Implements INavigation.CanCopyCurrentRow
            Get
                ' The add rule plus a focused data row to copy from.
                Return Not OptionsBehavior.ReadOnly AndAlso _
                       DataSource IsNot Nothing AndAlso _
                       Not OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.False AndAlso _
                       IsFocusedRowDataRow()
            End Get
        End Property

        Public Sub AddNew() Implements INavigation.AddNew
            AddNewRow()
        End Sub

        Public Sub DeleteCurrentItem() Implements INavigation.DeleteCurrentItem
            ' More than one selected row goes through DeleteSelectedRows with its event and
            ' selection prompt; otherwise only the focused row is deleted.
            If SelectedRowsCount > 1 Then
                DeleteSelectedRows()
            Else
                DeleteFocusedRow()
            End If
        End Sub

        Public Sub DeleteAllItems() Implements INavigation.DeleteAllItems
            Dim Args = New CancelEventArgs()
            RaiseEvent DeletingAllRows(Me, Args)
            If Args.Cancel Then Exit Sub

            ' Asked once for all rows; the flag set next keeps DeleteRow from asking again for
            ' each row.
            If Not FktView.DoCheckSicherheitsabfrage(Me, _SettingsTRS.Sicherheitsabfrage, RowUmfangView.All) Then Exit Sub

            KommtVonDeleteSelectedRows = True
            Try
                Try
                    ' Handles run from the last data row down, so each deletion leaves the handles
                    ' still to be deleted unchanged. With 3 rows it deletes 2, then 1, then 0;
                    ' with no rows the loop does not run.
                    For i As Integer = DataRowCount - 1 To 0 Step -1
                        DeleteRow(i)
                    Next
                Catch ex As System.Exception
                    Throw
                End Try
            Finally
                ' Reset even when a deletion throws, so later single deletes prompt again.
                KommtVonDeleteSelectedRows = False
            End Try

        End Sub

        Private Sub Me_FocusedRowObjectChanged(sender As Object, e As FocusedRowObjectChangedEventArgs) Handles Me.FocusedRowObjectChanged
            ' StatusChanged fires on focus change, data source change and row update, so
            ' navigation can re-read the Has and Can properties.
            RaiseEvent StatusChanged(Me, e)
        End Sub

        Private Sub Me_DataSourceChanged1(sender As Object, e As EventArgs) Handles Me.DataSourceChanged
            RaiseEvent StatusChanged(Me, e)

        End Sub

        Private Sub Me_RowUpdated(sender As Object, e As RowObjectEventArgs) Handles Me.RowUpdated
            RaiseEvent StatusChanged(Me, e)
        End Sub


#End Region


        Private Sub tView_ShownEditor(sender As Object, e As EventArgs) Handles Me.ShownEditor
            ' Only editors of Boolean columns get the handler. Removing it before adding keeps a
            ' reused editor from having it twice.
            If FocusedColumn?.ColumnType Is GetType(Boolean) Then
                RemoveHandler ActiveEditor.EditValueChanged,
                    AddressOf DoRpiEditValueChangedBool
                AddHandler ActiveEditor.EditValueChanged,
                    AddressOf DoRpiEditValueChangedBool
            End If

        End Sub
        ''' <summary>Bei Boolean wird bei Click der Inhalt gleich gesetzt, OHNE das erst Showeditor ausgelöst wird
        ''' </summary>
        Private Sub DoRpiEditValueChangedBool(Sender As Object, e As EventArgs)
            Dim RepositoryEdit = CType(Sender, Global.DevExpress.XtraEditors.BaseEdit)
            ' Writes each change straight into the focused cell instead of waiting for the editor
            ' to close.
            SetFocusedValue(RepositoryEdit.EditValue)

        End Sub

        Private Sub tView_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            ' Halbe Breite links, halbe höhe weg
            Dim dragSize = SystemInformation.DragSize
            ' Centers a box of the system drag size on the press point. With a 4 by 4 drag size
            ' and a press at (100, 50), the box spans from (98, 48) to (102, 52).
            DragBoxFromMouseDown = New Rectangle(New Point(CInt(e.X - (dragSize.Width / 2)),
                                                           CInt(e.Y - (dragSize.Height / 2))), dragSize)
            ' Store the location when mouse button is pressed down
            PMouseDown = e.Location

            ' Shared with a GridView parameter, so the same click handling is not bound to TView.
            DoMouseDown(Me, e)
        End Sub

        Private Sub tView_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            ' Reset the rectangle as the mouse button is released.
            DragBoxFromMouseDown = Rectangle.Empty
            PMouseDown = Point.Empty
        End Sub


        Public Event DoubleClickValidRow As EventHandler(Of DoubleClickValidRowEventArgs)

        Private Sub tView_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
            ' The cast expects DXMouseEventArgs; any other argument type throws here.
            Dim MouseEventArgs = CType(e, DevExpress.Utils.DXMouseEventArgs)
            Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = CalcHitInfo(MouseEventArgs.Location)
            Select Case True
                ' Double-clicks on data rows raise DoubleClickValidRow with the hit info.
                Case hi.InDataRow
                    Dim e1 = New DoubleClickValidRowEventArgs(hi)
                    OnDoubleClickValidRow(e1)
                Case hi.InColumnPanel
                    If hi.Column IsNot Nothing Then
                        ' The resize cursor means the double-click hit a column border. The column
                        ' is best-fitted even if it has FixedWidth, which is restored afterwards,
                        ' and Handled marks the double-click as dealt with.
                        If GridControl.Cursor = Cursors.SizeWE Then
                            Dim ColumnOptions = hi.Column.OptionsColumn
                            Dim fixW As Boolean = ColumnOptions.FixedWidth
                            ColumnOptions.FixedWidth = False
                            hi.Column.BestFit()
                            ColumnOptions.FixedWidth = fixW
                            MouseEventArgs.Handled = True
                        End If
                    End If
            End Select
        End Sub


        Public Sub OnDoubleClickValidRow(e As DoubleClickValidRowEventArgs)
            RaiseEvent DoubleClickValidRow(Me, e)
        End Sub

        Public Class DoubleClickValidRowEventArgs
            Inherits EventArgs

            Private mHitInfo As GridHitInfo
            Public Property HitInfo As GridHitInfo
                Get
                    Return mHitInfo
                End Get
                Private Set(value As GridHitInfo)
                    mHitInfo = value
                End Set
            End Property

            Friend Sub New(HitInfo As GridHitInfo)
                Me.HitInfo = HitInfo
            End Sub

            Public Function GetRow(Of tRow)() As tRow
                ' CType is used, so a row of another type throws.
                Return CType(GetRow(), tRow)
            End Function
            Public Function GetRow() As Object
                ' Reads the row by its handle from the view that was hit.
                Return HitInfo.View.GetRow(HitInfo.RowHandle)
            End Function
        End Class

        Public Shadows Event _CustomDrawDataCell As EventHandler(Of RowCellCustomDrawEventArgs)

        Protected Overrides Sub RaiseCustomDrawCell(e As RowCellCustomDrawEventArgs)
            ' Base handlers run first. The extra event fires only for rows IsDataRow accepts and
            ' only when a column is present, so its handlers need not check for special rows.
            MyBase.RaiseCustomDrawCell(e)
            If IsDataRow(e.RowHandle) Then
                If e.Column IsNot Nothing Then
                    RaiseEvent _CustomDrawDataCell(Me, e)
                End If
            End If
        End Sub

#Region "PMouseDown,DragBoxFromMouseDown"
        ''' <summary>The location for mouse-Down Start of a Drag-Drop-operation</summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property PMouseDown As Point = Point.Empty

        ''' <summary>Toleranzbox für die Startposition einer Drag-Drop-Operation</summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DragBoxFromMouseDown As Rectangle = Rectangle.Empty

#End Region

        ''' <summary>
        ''' Both helpers are built with this view when the view is constructed.
        ''' </summary>
        Private ValidateRowHelper As New Helpers.SupportValidateRowHelper(Me)
        Private ValidatableObjectHelper As New Helpers.IValidatableObjectHelper(Me)

#Region "RowCellStyle"
        ''' <summary>
        ''' Markiert alle ReadOnly Zellen
        ''' </summary>
        Private Sub tView_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles Me.RowCellStyle
            If e.RowHandle < 0 Then Exit Sub 'wegen Reihenfolge im OergArgs.getFocusedRowView - sonst gefahr das in einem anderen Thread zugegriffen wird
            If e.Column Is Nothing Then Exit Sub

            ' Alle ReadOnly kommen ins Gridview.Appearance in RowCellStyle
            ' Read-Only wird auch editieren verhindert, deswegen hier on allowEdit False
            If e.Column.ReadOnly Or Not e.Column.OptionsColumn.AllowEdit Then
                ' Selected rows and cells whose back color is no longer white keep their look.
                ' When even or odd row appearance is on, only the fore color changes, so the row
                ' banding stays.
                If Not IsRowSelected(e.RowHandle) AndAlso e.Appearance.BackColor.EqualsTo(Color.White) Then
                    Dim p As Boolean = OptionsView.EnableAppearanceEvenRow Or OptionsView.EnableAppearanceOddRow
                    If Not p Then e.Appearance.BackColor = CO.mCo.BackColor_Readonly
                    e.Appearance.ForeColor = CO.mCo.ForeColor_Readonly
                End If
            End If
        End Sub
#End Region

        Friend Shared Sub DoMouseDown(View As GridView, e As System.Windows.Forms.MouseEventArgs)
            ' Only left clicks are handled.
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                Dim hi = View.CalcHitInfo(e.Location)
                Select Case hi.HitTest
                    Case GridHitTest.Column
                        If View.OptionsSelection.MultiSelect Then
                            ' Except in cell-select mode, a header click first calls
                            ' CloseAndUpdate on a focused data or new row, then selects all rows.
                            If View.OptionsSelection.MultiSelectMode <> GridMultiSelectMode.CellSelect Then _
                                If View.IsDataRowOrNewRow Then View.CloseAndUpdate()
                            View.SelectAll()
                        End If
                    Case GridHitTest.RowCell
                        ' A click on a cell of the row that already has focus calls CloseAndUpdate
                        ' on that row.
                        If View.FocusedRowHandle = hi.RowHandle Then
                            If View.IsDataRowOrNewRow Then View.CloseAndUpdate()
                        End If
                End Select
            End If
        End Sub

    End Class


End Namespace
