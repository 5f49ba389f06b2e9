' Extends the DevExpress TreeList with expand/collapse checks, navigator status properties and an
' EditValue bound to the focused node's key field. Focus changes write the key value into
' EditValue. Setting EditValue looks up the node by key, focuses it and raises PropertyChanged.
' StatusChanged is raised on data source changes, on focus changes and on request, so a navigator
' can re-read the Can… and Has… properties. Mouse handling records a drag box on press and clears
' it on release, and BestFitColumns briefly lifts fixed widths and auto width so every column is
' measured.
Imports System.ComponentModel
Imports DevExpress.XtraTreeList.Nodes
Imports DorraLor.Interfaces

Namespace Dx.Controls.TreeList
   <Description("angepaßter Treelist von Dx")> Public Class RsTreeList
#Region "expand Collapse All"
      Inherits DevExpress.XtraTreeList.TreeList
      Implements IExpandCollapseAll
      Implements INotifyPropertyChanged
      Implements INavigation

      Public Overloads Sub ExpandAll() Implements IExpandCollapseAll.ExpandAll
         MyBase.ExpandAll()
      End Sub

      Public Overloads Sub CollapseAll() Implements IExpandCollapseAll.CollapseAll
         MyBase.CollapseAll()
      End Sub
      Public Overloads ReadOnly Property IsExpandedAll() As Boolean Implements IExpandCollapseAll.IsExpandedAll
         Get
            ' An empty tree counts as fully expanded, because the recursion finds nothing to
            ' reject.
            Return NodeListIsExpanded(Me.Nodes)
         End Get
      End Property
      ''' <summary>
      ''' Walks depth-first and stops at the first node that has children but is collapsed. Example:
      ''' an expanded root whose child has collapsed grandchildren returns False at that child.
      ''' Leaves never fail the check.
      ''' </summary>
      Private Function NodeListIsExpanded(Nodes As IEnumerable(Of DevExpress.XtraTreeList.Nodes.TreeListNode)) As Boolean
         For Each node In Nodes
            If node.HasChildren AndAlso Not node.Expanded Then Return False
            If Not NodeListIsExpanded(node.Nodes) Then Return False
         Next
         Return True
      End Function

#End Region

#Region "Properties für ArgG."
      Private _EditValue As Object = Nothing
      Public Overloads Property EditValue As Object
         Get
            Return _EditValue
         End Get
         Set(value As Object)
            ' Object.Equals also handles Nothing on either side. This guard ends the loop in which
            ' focusing a node calls back into this setter.
            If Object.Equals(_EditValue, value) Then Return
            ' The field is stored before FocusedNode changes, so the FocusedNodeChanged handler
            ' that re-enters this setter with the same key hits the guard above and returns.
            _EditValue = value
            Dim Node = FindNodeByKeyID(value)
            If FocusedNode IsNot Node Then FocusedNode = Node
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("EditValue"))
         End Set
      End Property

      Private Sub FocusedNodeChanged1(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles Me.FocusedNodeChanged
         ' Every focus change goes through the EditValue setter, so PropertyChanged fires only
         ' when the key value actually differs.
         EditValue = GetKeyFieldValue()
      End Sub
      Public Function GetKeyFieldValue() As Object
         ' With no focused node, the value comes from EditValueForNodeIsNothing rather than from a
         ' cell.
         If FocusedNode Is Nothing Then Return Me.EditValueForNodeIsNothing
         Return GetRowCellValue(FocusedNode, KeyFieldName)
      End Function

      ''' <summary>
      ''' Hidden from the designer and not serialized, so it can only be set in code.
      ''' </summary>
      <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
      <Browsable(False)> Public Property EditValueForNodeIsNothing As Object = Nothing

      ''' <summary>
      ''' Raised by AddNew while the new node is still at root level, before it is moved or focused,
      ''' so handlers can fill in its values.
      ''' </summary>
      Public Shadows Event NodeAddedRs As EventHandler(Of NodeAddedRsEventArgs)
      Public Class NodeAddedRsEventArgs
         Inherits EventArgs
         Friend Sub New(Node As TreeListNode)
            Me.Node = Node
         End Sub
         Public ReadOnly Property Node As TreeListNode
      End Class

      Private _PMouseDown As Point
      <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property PMouseDown As Point
         Get
            Return _PMouseDown
         End Get
         Set(value As Point)
            _PMouseDown = value
         End Set
      End Property

      Private Sub tView_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
         Dim dragSize = SystemInformation.DragSize
         ' Centres a rectangle of the system drag size on the press point. Example: with a 4×4
         ' drag size and a press at (100,50), the rectangle starts at (98,48) and is 4×4.
         Me.DragBoxFromMouseDown = New Rectangle(New Point(CInt(e.X - dragSize.Width / 2), CInt(e.Y - dragSize.Height / 2)), dragSize)
         PMouseDown = e.Location
         DoMouseDown(Me, e)
      End Sub
      Private Sub tView_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
         ' Both drag values are reset on release, so they describe only a press in progress.
         DragBoxFromMouseDown = Rectangle.Empty
         PMouseDown = Point.Empty
      End Sub
      ''' <summary>
      ''' Shared and Friend so other TreeList instances can reuse the same left-click rules.
      ''' </summary>
      Friend Shared Sub DoMouseDown(TreeList As DevExpress.XtraTreeList.TreeList, e As MouseEventArgs)
         If e.Button <> MouseButtons.Left Then Return
         Dim hi = TreeList.CalcHitInfo(e.Location)
         ' Select Case True runs only the first branch whose condition is True.
         Select Case True
            Case True = hi.InRowIndicator
               ' Acts only when the clicked indicator belongs to the node that already has focus.
               If TreeList.FocusedNode Is hi.Node Then Extensions.ExtensionsTreeList.CloseAndUpdate(TreeList)
            Case True = (hi.HitInfoType = DevExpress.XtraTreeList.HitInfoType.Empty)
               If TreeList.OptionsSelection.MultiSelect Then
                  If TreeList.OptionsSelection.MultiSelectMode <> DevExpress.XtraTreeList.TreeListMultiSelectMode.CellSelect Then
                     ' In row-selection modes, an open editor is passed to CloseAndUpdate before
                     ' the whole tree is selected.
                     If TreeList.ActiveEditor IsNot Nothing Then Extensions.ExtensionsTreeList.CloseAndUpdate(TreeList)
                  End If
                  TreeList.SelectAll()
               End If
         End Select
      End Sub

      <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property DragBoxFromMouseDown As Rectangle
#End Region

#Region "Properties für BindingSource"
      Private ReadOnly Property INavigation_Caption As String Implements INavigation.Caption
         Get
            Return MyBase.Caption
         End Get
      End Property
      Public ReadOnly Property HasDataSource As Boolean Implements INavigation.HasDataSource
         Get
            Return DataSource IsNot Nothing
         End Get
      End Property
      ' wert für navigator : gibt es daten überhaupt 
      Public ReadOnly Property HasDataSourceCountGt0 As Boolean Implements INavigation.HasDataSourceCountGt0
         Get
            ' Nodes.Count counts only root nodes, so this needs a data source and at least one
            ' top-level node.
            Return HasDataSource AndAlso Nodes.Count > 0
         End Get
      End Property
      Public ReadOnly Property HasValidCurrentRow As Boolean Implements INavigation.HasValidCurrentRow
         Get
            Return FocusedNode IsNot Nothing
         End Get
      End Property
      Public ReadOnly Property CanAddNewRow As Boolean Implements INavigation.CanAddNewRow
         Get
            If OptionsBehavior.ReadOnly Then Return False
            If DataSource Is Nothing Then Return False
            ' Adding requires a data source, no read-only flag, and editing enabled.
            Return OptionsBehavior.Editable
         End Get
      End Property
      Public ReadOnly Property CanCopyCurrentRow As Boolean Implements INavigation.CanCopyCurrentRow
         Get
            Return HasValidCurrentRow AndAlso CanAddNewRow
         End Get
      End Property
      Public ReadOnly Property CanEditCurrentRow As Boolean Implements INavigation.CanEditCurrentRow
         Get
            If OptionsBehavior.ReadOnly Then Return False
            If DataSource Is Nothing Then Return False
            Return HasValidCurrentRow
         End Get
      End Property
      Public ReadOnly Property CanDeleteCurrentRow As Boolean Implements INavigation.CanDeleteCurrentRow
         Get
            ' Unlike CanEditCurrentRow, this checks the Editable flag and does not check
            ' DataSource.
            If OptionsBehavior.ReadOnly Then Return False
            If Not OptionsBehavior.Editable Then Return False
            Return HasValidCurrentRow
         End Get
      End Property
      Public Sub AddNew() Implements INavigation.AddNew
         ' Captured before Nodes.Add, while the focused node is still the one the user chose.
         Dim ParentNode = FocusedNode?.ParentNode
         Dim Node = Nodes.Add()
         RaiseEvent NodeAddedRs(Me, New NodeAddedRsEventArgs(Node))
         ' Moving the node under the focused node's parent makes it a sibling of that node. With
         ' no focus, or a focused root node, the new node stays at root level.
         If Not ParentNode Is Nothing Then MoveNode(Node, ParentNode)
         FocusedNode = Node
      End Sub
      Public Sub DeleteCurrentItem() Implements INavigation.DeleteCurrentItem
         DeleteSelectedNodes()
      End Sub
      Public Sub DeleteAllItems() Implements INavigation.DeleteAllItems
         ' Takes a snapshot first, because deleting nodes while enumerating the live collection
         ' would change it mid-loop. Only root nodes are listed.
         Dim List = Nodes.ToArray
         For Each Node In List
            DeleteNode(Node)
         Next
      End Sub

      Public Event StatusChanged As EventHandler Implements INavigation.StatusChanged

      Private Sub RsTreeList_DataSourceChanged(sender As Object, e As EventArgs) Handles Me.DataSourceChanged
         RaiseEvent StatusChanged(Me, e)
      End Sub
      Private Sub RsTreeList_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles Me.FocusedNodeChanged
         RaiseEvent StatusChanged(Me, e)
      End Sub

      Public Sub OnStatusChanged()
         ' Builds event args with no old node and the current focused node, so listeners get the
         ' same args type as a real focus change.
         OnStatusChanged(New DevExpress.XtraTreeList.FocusedNodeChangedEventArgs(Nothing, FocusedNode))
      End Sub
      Public Sub OnStatusChanged(e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs)
         RaiseEvent StatusChanged(Me, e)
      End Sub

      ''' <summary>
      ''' Raised only by the EditValue setter.
      ''' </summary>
      Event PropertyChanged(obj As Object, args As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
#End Region

      ''' <summary>The record of the focused node as T (Nothing/default when none or of another type).</summary>
      Public Function GetFocusedRow(Of T)() As T
         Dim Row = MyBase.GetFocusedRow()
         ' A missing row or a row of another type both give the default of T.
         If TypeOf Row Is T Then Return DirectCast(Row, T)
         Return Nothing
      End Function

#Region "HandleCreated - Load"
      Private Sub Me_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
         ' Design-time instances skip the global notification.
         If Extensions.ExtensionsControl.IsDesignerHosted(Me) Then Return
         WinForms.GlobalEvents.OnMessageControlCreated(Me)
      End Sub
      Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
         If Extensions.ExtensionsControl.IsDesignerHosted(Me) Then Return
         WinForms.GlobalEvents.OnMessageControlLoaded(Me)
      End Sub
#End Region

#Region "Popupmenu"
      Private Sub RsTreeList_PopupMenuShowing(sender As Object, e As DevExpress.XtraTreeList.PopupMenuShowingEventArgs) Handles Me.PopupMenuShowing
         ' A menu helper is built only when the event supplies a menu.
         If e.Menu Is Nothing Then Return
         Dim MenueHelper = New Helpers.ContextMenu.TreeListPopupMenueHelper(Me, e)
      End Sub
#End Region

#Region "BestFitColumns --> keine Columns breiter als möglich machen"
      Public Overrides Sub BestFitColumns()
         ' BeginUpdate and EndUpdate bracket the temporary option changes so the tree repaints
         ' once.
         Me.BeginUpdate()
         Dim fixValues As New List(Of DevExpress.XtraTreeList.Columns.TreeListColumn)
         For Each col As DevExpress.XtraTreeList.Columns.TreeListColumn In Me.Columns
            If col.OptionsColumn.FixedWidth Then
               fixValues.Add(col)
               ' Fixed-width columns are unfixed so the base fit resizes them too. They are fixed
               ' again afterwards.
               col.OptionsColumn.FixedWidth = False
            End If
         Next
         Dim columnAutoWidth = Me.OptionsView.AutoWidth
         ' AutoWidth is turned off so fitted widths are not stretched to fill the control. The
         ' saved value is restored after the fit.
         Me.OptionsView.AutoWidth = False
         MyBase.BestFitColumns()
         For Each col As DevExpress.XtraTreeList.Columns.TreeListColumn In fixValues
            col.OptionsColumn.FixedWidth = True
         Next
         Me.OptionsView.AutoWidth = columnAutoWidth
         Me.EndUpdate()
      End Sub

#End Region

   End Class

End Namespace
