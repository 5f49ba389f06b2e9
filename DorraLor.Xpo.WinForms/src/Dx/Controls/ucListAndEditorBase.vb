' Composite control that pairs a list (ucListBase1) with an editor (ucEditorBase1) for rows of one
' XPO type. RowType is resolved lazily from RowTypeName and passed on to both children. On first
' runtime handle creation it must be set, or an exception is thrown. The IsEditing flag is
' mirrored in both directions between the children, and property changes in the edited row refresh
' the matching cell of the list's focused row. A designer and action list expose RowTypeName and
' LayoutSaveZusatz in the smart tag, and a generic subclass fixes the row type in code.
Imports DorraLor.Dx.Controls.Base
Imports DorraLor.WinFormsFw.Interfaces
Imports DorraLor.Ex
Imports DevExpress.XtraEditors
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports System.Windows.Forms.Design
Imports System.Windows.Forms
Imports DorraLor.Standard.ExtensionMethods
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DorraLor.Standard
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Security.Permissions

Namespace Dx.Controls

	<Designer(GetType(ucListAndEditorBaseDesigner))>
	Public Class ucListAndEditorBase
		Inherits DorraLor.Dx.Controls.Base.ucBaseDx
		Public Sub New()
			InitializeComponent()
		End Sub

		<DesignerSerializationVisibility(DesignerSerializationVisibility.Visible),
			Browsable(False),
			Category("DorraLor"),
			Description(""), DefaultValue("")>
		Public Property LayoutSaveZusatz As String = ""

		''' <summary>
		''' Backing field for RowTypeName, read by the RowType getter only while _RowType is still
		''' Nothing.
		''' </summary>
		Dim _RowTypeName As String = ""

		<Category("DorraLor"),
		TypeConverter(GetType(DorraLor.Xpo.TypeConverter.InheritedTypeNameRsXpObjectConverter)),
		Description("der Datentyp der anzuzeigenden Row (abgeleitet von XpBaseObject), wird nur verwendet, wenn 'RowType'=Nothing"),
		DefaultValue("")>
		Public Property RowTypeName As String
			Get
				Return _RowTypeName
			End Get
			Set(value As String)
				If _RowTypeName = value Then Exit Property
				_RowTypeName = value
			End Set
		End Property

		Private _RowType As Type
		<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Browsable(False)>
		Public Property RowType As Type
			Get
				' Resolved once and then cached, so later RowTypeName changes are ignored by this
				' getter; an empty RowTypeName leaves the result Nothing.
				If _RowType Is Nothing Then
					If RowTypeName <> "" Then
						_RowType = DorraLor.FktTypes.GetTypeFromTypename(RowTypeName)
					End If
				End If
				Return _RowType
			End Get
			Set(value As Type)
				_RowType = value
				' Reads back through the getter, so assigning Nothing while RowTypeName is set
				' passes the type resolved from the name to the children.
				ucListBase1.RowType = RowType
				ucEditorBase1.RowType = RowType
			End Set
		End Property

		<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
			Browsable(False)>
		Public Property EditableRow As XPBaseObject
			Get
				' Reads and writes go to the list control only.
				Return ucListBase1.EditableRow
			End Get
			Set(value As XPBaseObject)
				ucListBase1.EditableRow = value
			End Set
		End Property

		''' <summary>
		''' The children get the layout suffix and row type before
		''' MyBase.OnHandleCreatingFirstRuntime is called.
		''' </summary>
		Overrides Sub OnHandleCreatingFirstRuntime()
			If RowType Is Nothing Then
				Throw New RsException(String.Format("'{0}.RowType' nicht festgelegt in '{1}.OnHandleCreatingFirstRuntime'", Me.GetType.Name, Me.Name))
			End If
			' Suffix is "_" + type name + LayoutSaveZusatz; for example, type Customer with
			' LayoutSaveZusatz "A" gives "_CustomerA".
			AutoLayoutProviderDx1.DoSetzeZusatzInAlleItems(String.Format("_{0}{1}", RowType.Name, LayoutSaveZusatz))
			ucListBase1.LayoutSaveZusatz = LayoutSaveZusatz
			ucListBase1.RowType = RowType
			ucEditorBase1.RowType = RowType
			ucEditorBase1.LayoutSaveZusatz = LayoutSaveZusatz
			MyBase.OnHandleCreatingFirstRuntime()
		End Sub

		Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
			' Gives the editor the list control as its source of master-row information for
			' RowType.
			ucEditorBase1.InitMasterRow(RowType, ucListBase1)
		End Sub

		''' <summary>
		''' Copies the editor's editing state to the list; the handler below does the reverse.
		''' </summary>
		Private Sub ucEditorBase1_IsEditingChanged(sender As Object, e As EventArgs) Handles ucEditorBase1.IsEditingChanged
			ucListBase1.IsEditing = ucEditorBase1.IsEditing
		End Sub

		Private Sub ucListBase1_IsEditingChanged(sender As Object, e As EventArgs) Handles ucListBase1.IsEditingChanged
			ucEditorBase1.IsEditing = ucListBase1.IsEditing
		End Sub

		Private Sub ucEditorBase1_EditableRowChanged(sender As Object, e As ObjectChangeEventArgs) Handles ucEditorBase1.EditableRowChanged
			' Only property changes are handled; any other change reason is ignored here.
			Select Case e.Reason
				Case ObjectChangeReason.PropertyChanged
					RefreshFocusedRowCell(ucListBase1.View, e.PropertyName)

			End Select
		End Sub

		''' <summary>
		''' aktualisiert eine Zelle in der Tabelle, ahand eines Columnsnamens
		''' </summary>
		Sub RefreshFocusedRowCell(View As DevExpress.XtraGrid.Views.Grid.GridView, ColumnName As String)
			' The column is found by a field name equal to the changed property name, and only the
			' focused row's cell is refreshed.
			Dim Col As DevExpress.XtraGrid.Columns.GridColumn = View.Columns.ColumnByFieldName(ColumnName)
			Dim rowHandle = View.FocusedRowHandle
			View.RefreshRowCell(rowHandle, Col)
		End Sub

	End Class

	''' <summary>
	''' Designer that supplies the smart-tag action list for ucListAndEditorBase.
	''' </summary>
	<PermissionSet(SecurityAction.Demand, Name:="FullTrust")>
	Public Class ucListAndEditorBaseDesigner
		Inherits ControlDesigner

		Private _actionLists As DesignerActionListCollection = Nothing

		Public Overrides ReadOnly Property ActionLists As DesignerActionListCollection
			Get
				' Built on first access and reused afterwards.
				If _actionLists Is Nothing Then
					_actionLists = New DesignerActionListCollection()
					_actionLists.Add(New ucListAndEditorBaseActionList(Me.Component))
				End If
				Return _actionLists
			End Get
		End Property
	End Class

	''' <summary>
	''' Smart-tag panel with one property entry under each of two category headers; descriptions
	''' come from FktAttributes.GetPropertyDescription with an empty default.
	''' </summary>
	Public Class ucListAndEditorBaseActionList
		Inherits DesignerActionList

		Private MyControl As ucListAndEditorBase = Nothing
		Private designerActionUISvc As DesignerActionUIService = Nothing

		''' <summary>
		''' Category keys tie each header item to the property items shown beneath it.
		''' </summary>
		Protected CatRow As String = "Row"
		Protected CatMasterRow As String = "MasterRow"
		Protected CatSonst As String = "Sonstiges"

		Public Sub New(ByVal component As IComponent)
			MyBase.New(component)
			MyControl = CType(component, ucListAndEditorBase)
			Me.designerActionUISvc = CType(GetService(GetType(DesignerActionUIService)), DesignerActionUIService)
		End Sub

		Overrides Function GetSortedActionItems() As DesignerActionItemCollection
			Dim items As New DesignerActionItemCollection()

			items.Add(New DesignerActionHeaderItem("Datentyp", CatRow))
			items.Add(New DesignerActionPropertyItem("RowTypeName", "RowTypeName", CatRow, GetDescription("RowTypeName")))


			items.Add(New DesignerActionHeaderItem("Sonstiges", CatSonst))
			items.Add(New DesignerActionPropertyItem("LayoutSaveZusatz", "LayoutSaveZusatz", CatSonst,
													 GetDescription("LayoutSaveZusatz")))

			Return items
		End Function

		Protected Function GetDescription(PropName As String) As String
			Return FktAttributes.GetPropertyDescription(MyControl, PropName, "")
		End Function

		<TypeConverter(GetType(DorraLor.Xpo.TypeConverter.InheritedTypeNameRsXpObjectConverter))>
		Public Property RowTypeName As String
			Get
				Return MyControl.RowTypeName
			End Get
			Set(value As String)
				MyControl.RowTypeName = value
			End Set
		End Property

		Public Property LayoutSaveZusatz As String
			Get
				Return MyControl.LayoutSaveZusatz
			End Get
			Set(value As String)
				' Setting through the property descriptor lets the designer register the change
				' for undo and serialization.
				TypeDescriptor.GetProperties(MyControl)("LayoutSaveZusatz").SetValue(MyControl, value)
			End Set
		End Property


	End Class

	''' <summary>
	''' ucListAndEditorBase, wobei der EditableRow Type bereits zur Entwurfszeit festgelegt wurde
	''' </summary>
	Public Class ucListAndEditorBaseOfT(Of tRow As XPBaseObject)
		Inherits ucListAndEditorBase

		Public Sub New()
			' With RowType set here, RowTypeName is not needed, because the getter reads the name
			' only while _RowType is Nothing.
			RowType = GetType(tRow)
		End Sub

		Public Property EditableRowTyped As tRow
			Get
				' Casts the list's editable row; Nothing passes through, and a row of another type
				' throws.
				Return CType(EditableRow, tRow)
			End Get
			Set(Value As tRow)
				EditableRow = Value
			End Set
		End Property
	End Class

End Namespace
