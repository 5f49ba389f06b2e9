' Supplies the report designer's custom context-menu commands: show or hide the grid, copy a data
' field name to the clipboard, split a table cell, and adjust column widths. The designer calls
' GetCustomMenuCommands to bind each command ID to its execute handler and status callback, and
' calls ProcessMenuItems to insert menu items that carry those same IDs. Both constructors run
' DoNew, which creates the IDs, so the two lists always match within one instance. Status
' callbacks enable a command only when the active report or the single selected component fits it.
' The copy, split and column-width handlers route their work through mFktDirekt.TrySub1 with the
' field list.
Imports System
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports DevExpress.XtraReports.Design.Commands
Imports DevExpress.XtraReports.UserDesigner
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Native
Imports DevExpress.XtraReports.Design
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraTreeList.Native
Imports DorraLor.Extensions
Imports DorraLor.Reports.Forms

Namespace Services
	''' <summary>
	''' Klasse wird verwendet um z.B. Grid anzeigen/verbergen zu ermöglichen.
	''' </summary>
	Public Class TrMenuCreationService
		Implements IMenuCreationService
		''' <summary>
		''' Used to find the focused field node, and passed to TrySub1 by each wrapped handler.
		''' </summary>
		Dim FieldList As XRDesignFieldList
		''' <summary>
		''' Each constructor sets only one of these two fields, and the other stays Nothing.
		''' </summary>
		Dim controller As XRDesignMdiController = Nothing
		Dim DesignPanel As XRDesignPanel = Nothing
		Private ReadOnly Property ActiveDesignPanel As XRDesignPanel
			Get
				' A fixed panel takes precedence. Otherwise the controller's currently active
				' panel is read on every call, so it follows MDI tab switches. The result is
				' Nothing when neither is available.
				Return If(Me.DesignPanel, controller?.ActiveDesignPanel)
			End Get
		End Property
		Private ReadOnly Property ActiveReport As XtraReport
			Get
				Return ActiveDesignPanel?.Report()
			End Get
		End Property


		Sub New(controller As XRDesignMdiController, FieldList As XRDesignFieldList)
			Me.controller = controller
			Me.DoNew(FieldList)
		End Sub
		Sub New(DesignPanel As XRDesignPanel, FieldList As XRDesignFieldList)
			Me.DesignPanel = DesignPanel
			Me.DoNew(FieldList)
		End Sub

		''' <summary>
		''' Show and Hide Grid share one fresh Guid with numbers 0 and 1, so each service instance
		''' gets its own pair of IDs.
		''' </summary>
		Private Sub DoNew(FieldList As XRDesignFieldList)
			Me.FieldList = FieldList
			Dim GuidMenuCmd As Guid = Guid.NewGuid()
			Me.ShowGridCommandID = New CommandID(GuidMenuCmd, &H0)
			Me.HideGridCommandID = New CommandID(GuidMenuCmd, &H1)
			' TrCommandID creates its own new Guid and uses the number 3.
			Me.CopyDataFieldNameCommandID = New TrCommandID(Nothing, 3)
			Me.SplitTableCellCommandID = New CommandID(Nothing, 4)
			Me.SetSpaltenbreitenCommandID = New CommandID(Nothing, 5)
		End Sub

		''' <summary>
		''' Each ID here must equal the ID on the matching inserted menu item, or the item gets no
		''' handler. The copy command has no status callback.
		''' </summary>
		Public Function GetCustomMenuCommands() As MenuCommandDescription() Implements IMenuCreationService.GetCustomMenuCommands
			Return New MenuCommandDescription() {
			 New MenuCommandDescription(Me.ShowGridCommandID, AddressOf Me.OnHandleShowGrid, AddressOf Me.OnStatusShowGrid),
			 New MenuCommandDescription(Me.HideGridCommandID, AddressOf Me.OnHandleHideGrid, AddressOf Me.OnStatusHideGrid),
			 New MenuCommandDescription(Me.CopyDataFieldNameCommandID, AddressOf Me.OnHandleCopyDataFieldNameToClip, Nothing),
			 New MenuCommandDescription(Me.SplitTableCellCommandID, AddressOf Me.OnHandleSplitTableCell, AddressOf Me.OnStatusSplitTableCell),
			 New MenuCommandDescription(Me.SetSpaltenbreitenCommandID, AddressOf Me.OnHandleSetSpaltenbreiten, AddressOf Me.OnStatusSetSpaltenbreiten)
			}
		End Function

		''' <summary>
		''' Selection menus get the grid and table entries, and field-list popups get the copy
		''' entries. Menus of any other kind are left unchanged.
		''' </summary>
		Public Sub ProcessMenuItems(menuKind As MenuKind, items As MenuItemDescriptionCollection) Implements IMenuCreationService.ProcessMenuItems
			'Hauptkontextmenu im Report Panel
			Select Case menuKind
				Case DevExpress.XtraReports.UserDesigner.MenuKind.Selection
					AddGridShowHide(items)
					AddTableMenuItems(items)
				Case DevExpress.XtraReports.UserDesigner.MenuKind.DataFieldList
					AddCopyMenuToDataPopup(items)
			End Select
		End Sub

		''' <summary>
		''' Menüeinträge für 
		'''     Show Grid
		'''     Hide Grid
		''' </summary>
		Private Sub AddGridShowHide(items As MenuItemDescriptionCollection)
			' Math.Max clamps a negative IndexOf result to 0, so the entries go to the top when
			' the built-in Show Grid item is absent.
			Dim index As Integer = Math.Max(0, MenuItemDescriptionCollectionExtensions.IndexOf(items, ReportCommand.ShowGrid))
			Dim showGrid As MenuItemDescription = New MenuItemDescription("Show Grid", Nothing, Me.ShowGridCommandID)
			Dim hideGrid As MenuItemDescription = New MenuItemDescription("Hide Grid", Nothing, Me.HideGridCommandID)
			' For example, if the built-in item is at 4, positions 4 to 8 become separator, Show
			' Grid, separator, Hide Grid, separator, and the built-in item moves to 9.
			items.Insert(index, MenuItemDescription.Separator)
			index += 1
			items.Insert(index, showGrid)
			index += 1
			items.Insert(index, MenuItemDescription.Separator)
			index += 1
			items.Insert(index, hideGrid)
			index += 1
			items.Insert(index, MenuItemDescription.Separator)
			index += 1
		End Sub

		''' <summary>
		''' Handler: Show Grid
		''' </summary>
		Private Sub OnHandleShowGrid(sender As Object, e As CommandExecuteEventArgs)
			SetDrawGrid(True)
		End Sub

		''' <summary>
		''' Handler: Hide Grid
		''' </summary>
		Private Sub OnHandleHideGrid(sender As Object, e As CommandExecuteEventArgs)
			SetDrawGrid(False)
		End Sub

		''' <summary>
		''' Grid ein und ausschalten
		''' </summary>
		Private Sub SetDrawGrid(value As Boolean)
			Dim report As XtraReport = ActiveReport
			If report IsNot Nothing Then
				' Sets the value through its PropertyDescriptor rather than by direct assignment,
				' so a sited report's designer is told about the change.
				Dim propDesc As PropertyDescriptor = TypeDescriptor.GetProperties(GetType(XtraReport))("DrawGrid")
				propDesc.SetValue(report, value)
			End If
		End Sub

		''' <summary>
		''' Freigabeprofprogramm: Show Grid
		''' </summary>
		Private Sub OnStatusShowGrid(sender As Object, e As EventArgs)
			Dim command As MenuCommand = TryCast(sender, MenuCommand)
			' Between this and OnStatusHideGrid, exactly one grid command is enabled while a
			' report is active, and neither is enabled without one.
			command.Enabled = ActiveReport IsNot Nothing AndAlso (Not ActiveReport.DrawGrid)
			' Supported mirrors Enabled, so the command counts as unsupported whenever it cannot
			' run.
			command.Supported = command.Enabled
		End Sub

		''' <summary>
		''' Freigabeprofprogramm: Hide Grid
		''' </summary>
		Private Sub OnStatusHideGrid(sender As Object, e As EventArgs)
			Dim command As MenuCommand = TryCast(sender, MenuCommand)
			command.Enabled = ActiveReport IsNot Nothing AndAlso ActiveReport.DrawGrid
			command.Supported = command.Enabled
		End Sub

		''' <summary>
		''' Menü "Kopiere Feldname" im Popup füpr ausgewähltes Feld
		''' </summary>
		Private Sub AddCopyMenuToDataPopup(items As MenuItemDescriptionCollection)
			' Prefers the field list's active control. Otherwise it descends from the mouse
			' position through nested children until it reaches a FieldListTreeView or no child
			' lies under the cursor.
			Dim lv As FieldListTreeView = Nothing
			lv = TryCast(FieldList.ActiveControl, FieldListTreeView)
			If lv Is Nothing Then
				Dim pt As Point = Control.MousePosition
				Dim pt2 As Point = FieldList.PointToClient(pt)
				Dim ctrl As Control = FieldList.GetChildAtPoint(pt2)
				While ctrl IsNot Nothing
					lv = TryCast(ctrl, FieldListTreeView)
					If lv IsNot Nothing Then
						Exit While
					End If
					' Each level needs the screen point converted into that child's own client
					' coordinates.
					pt2 = ctrl.PointToClient(pt)
					ctrl = ctrl.GetChildAtPoint(pt2)
				End While
			End If
			If lv IsNot Nothing Then
				Dim DMLNode As DataMemberListNode
				DMLNode = TryCast(lv.FocusedNode, DataMemberListNode)
				If (Not DMLNode Is Nothing) Then
					' Adds an entry for DataMember, and a second entry for the display text only
					' when the two differ, so identical names give one entry.
					items.Add(MenuItemDescription.Separator)
					items.Add(New cMenuItem(DMLNode, DMLNode.DataMember, Me.CopyDataFieldNameCommandID))
					If DMLNode.DataMember <> DMLNode.Text Then
						items.Add(New cMenuItem(DMLNode, DMLNode.Text, Me.CopyDataFieldNameCommandID))
					End If
				End If
			End If
		End Sub

		''' <summary>
		''' Handler, wenn man MenuItem anklickt
		''' </summary>
		Private Sub OnHandleCopyDataFieldNameToClip(sender As Object, e As CommandExecuteEventArgs)
			mFktDirekt.TrySub1(FieldList, AddressOf DoCopy, e, True, Nothing)
		End Sub

		''' <summary>
		''' Copy text of selected menu item to clipboard
		''' </summary>
		Private Sub DoCopy(ByVal e As CommandExecuteEventArgs)
			' Expects the first execute argument to be the cTag created in cMenuItem. Its
			' back-reference leads to the clicked item and its stored text.
			Dim CT As cMenuItem.cTag = CType(CType(e.Args(), Object())(0), cMenuItem.cTag)
			Clipboard.SetText(CT.MenuItem.TextToCopy)
		End Sub

		''' <summary>
		''' Menüeinträge für 
		'''     Zelle teilen
		'''     Spaltenbreiten anpassen
		''' </summary>
		Private Sub AddTableMenuItems(items As MenuItemDescriptionCollection)
			' The entries go at the very top. A selected cell gives separator, Zelle teilen,
			' separator, Spaltenbreiten anpassen. A selected row gives only the last two.
			Dim index As Integer = 0
			Dim ZelleIstActive As Boolean = Me.GetSelected1Object(Of XRTableCell)() IsNot Nothing
			' A selected cell also qualifies for the column-width item, because its row is used.
			Dim RowActive As Boolean = ZelleIstActive Or Me.GetSelected1Object(Of XRTableRow)() IsNot Nothing

			If ZelleIstActive Then
				Dim SplitCell As MenuItemDescription = New MenuItemDescription("Zelle teilen", New ImageSource(My.Resources.Split16), Me.SplitTableCellCommandID)
				items.Insert(index, MenuItemDescription.Separator)
				index += 1
				items.Insert(index, SplitCell)
				index += 1
			End If

			If RowActive Then
				Dim SetSpaltenbreiten As MenuItemDescription = New MenuItemDescription("Spaltenbreiten anpassen", New ImageSource(My.Resources.columnwidth_16), Me.SetSpaltenbreitenCommandID)
				items.Insert(index, MenuItemDescription.Separator)
				index += 1
				items.Insert(index, SetSpaltenbreiten)
			End If
		End Sub

		''' <summary>
		''' Freigabeprofprogramm
		''' </summary>
		Private Sub OnStatusSplitTableCell(sender As Object, e As EventArgs)
			Dim cmd As MenuCommand = TryCast(sender, MenuCommand)
			' Enabled only when exactly one component is selected and that component is a table
			' cell.
			cmd.Enabled = GetSelected1Object(Of XRTableCell)() IsNot Nothing
			cmd.Supported = cmd.Enabled
		End Sub

		Private Sub OnHandleSplitTableCell(sender As Object, e As CommandExecuteEventArgs)
			mFktDirekt.TrySub1(FieldList, AddressOf DoSplitTableCell, e, True, Nothing)
		End Sub
		Private Sub DoSplitTableCell(e As CommandExecuteEventArgs)
			' The selection is read again here, at execution time, rather than taken from the
			' status check.
			Dim Cell As XRTableCell = GetSelected1Object(Of XRTableCell)()

			Dim tbl As XRTable = Cell.Row.Table
			' Layout is suspended around the insertion so the table recalculates once, in
			' PerformLayout.
			tbl.SuspendLayout()
			tbl.InsertColumnToRight(Cell, False)
			tbl.PerformLayout()
		End Sub

		Private Sub OnStatusSetSpaltenbreiten(sender As Object, e As EventArgs)
			Dim cmd As MenuCommand = DirectCast(sender, MenuCommand)

			cmd.Enabled = Me.GetSelected1Object(Of XRTableCell)() IsNot Nothing
			If Not cmd.Enabled Then
				cmd.Enabled = Me.GetSelected1Object(Of XRTableRow)() IsNot Nothing
			End If
			cmd.Supported = cmd.Enabled
		End Sub

		Private Sub OnHandleSetSpaltenbreiten(sender As Object, e As CommandExecuteEventArgs)
			mFktDirekt.TrySub1(FieldList, AddressOf DoSetSpaltenbreiten, e, True, Nothing)
		End Sub

		Private Sub DoSetSpaltenbreiten(e As CommandExecuteEventArgs)
			' Reads the single selection untyped so that both cases can be handled: a cell
			' contributes its parent row, a row is used as is, and anything else returns without
			' opening the dialog.
			Dim o As Object = Me.GetSelected1Object(Of Object)()
			If o Is Nothing Then Return
			Dim t As Type = o.GetType()
			Dim rw As XRTableRow = Nothing
			Select Case True
				Case GetType(XRTableCell).IsAssignableFrom(t)
					rw = DirectCast(o, XRTableCell).Row
				Case GetType(XRTableRow).IsAssignableFrom(t)
					rw = DirectCast(o, XRTableRow)
			End Select
			If rw Is Nothing Then
				Return
			End If
			' The dialog gets the row to edit and is disposed when it closes.
			Using frm As New fSpaltenbreiten
				frm.XRTableRow = rw
				frm.ShowDialog(Me.DesignPanel)
			End Using
		End Sub

		''' <summary>
		''' Returns the selected component only if exactly one is selected and it is assignable to
		''' T, and Nothing otherwise. With two cells selected, for example, the split and width
		''' commands are disabled.
		''' </summary>
		Private Function GetSelected1Object(Of T)() As T
			Dim selected As Object() = Me.ActiveDesignPanel?.GetSelectedComponents()
			If (selected IsNot Nothing) AndAlso (selected.Count = 1) Then
				Dim tp As Type = selected(0).GetType()

				If (GetType(T).IsAssignableFrom(tp)) Then
					Return DirectCast(selected(0), T)
				End If
			End If
			Return Nothing
		End Function

		Private ShowGridCommandID As CommandID
		Private HideGridCommandID As CommandID
		Private CopyDataFieldNameCommandID As TrCommandID

		Private SplitTableCellCommandID As CommandID
		Private SetSpaltenbreitenCommandID As CommandID

		''' <summary>
		''' Für die Erstellung eines CommandID-Objekts mit individuellen Daten
		''' </summary>
		Private Class TrCommandID
			Inherits CommandID
			Dim Tag As Object = Nothing
			''' <summary>
			''' A new Guid per instance keeps the ID distinct even when the number repeats. The
			''' number defaults to 10000.
			''' </summary>
			Sub New(Tag As Object, Optional ByVal CommandID As Integer = 10000)
				MyBase.New(System.Guid.NewGuid(), CommandID)
				Me.Tag = Tag
			End Sub
		End Class

		''' <summary>
		''' MenuItem für Copy To Clip
		''' </summary>
		Private Class cMenuItem
			Inherits MenuItemDescription
			Public Property TextToCopy As String
			Public Property Node As DataMemberListNode

			Sub New(Node As DataMemberListNode, TextToCopy As String, CommandID As CommandID)
				' The new cTag becomes the item's parameter. The next lines read it back and point
				' it at this item, so DoCopy can reach TextToCopy from the execute arguments.
				MyBase.New(New cTag, "Kopieren: " & EK(TextToCopy), New ImageSource(My.Resources.copy_16x16_32), CommandID, False, False)
				Dim Tag As cTag = CType(MyBase.Parameter(), cTag)
				Tag.MenuItem = Me
				Me.Node = Node
				Me.TextToCopy = EK(TextToCopy)
			End Sub

			''' <summary>
			''' Exists only to carry the back-reference from the menu parameter to its cMenuItem.
			''' </summary>
			Public Class cTag
				Public Property MenuItem As cMenuItem
			End Class
		End Class

	End Class
End Namespace
