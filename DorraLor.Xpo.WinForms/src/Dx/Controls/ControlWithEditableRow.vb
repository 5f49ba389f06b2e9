' A WinForms base control that holds one editable XPO object (XPBaseObject) and finds that
' object's type from a designer-set type name or from an override. It can also link to an ancestor
' control that supplies a master row. Setting EditableRow first raises SettingEditableRow, so
' handlers can replace the row; it then resets IsEditing and raises RowChanged. Change
' notifications from the held object update IsEditing and are passed on as EditableRowChanged, and
' the master control's RowChanged is relayed as MasterRowChanged. IsActiv gates the change
' forwarding and the first-runtime load and handle checks.
Imports System.ComponentModel
Imports DevExpress.Xpo
Imports DorraLor.Interfaces
Imports DorraLor.Extensions
Imports System.ComponentModel.Design
Imports DorraLor.Dx.Components.Dialog.Layouts

Namespace Dx.Controls
<Designer(GetType(ControlWithEditableRowDesigner))>
Partial Public Class ControlWithEditableRow
	Implements IHasRowOfType, IChangedIntern

	''' <summary>
	''' Shared event, so one handler receives raises from every instance; handlers can use sender or
	''' args.RowType to tell controls apart.
	''' </summary>
	Public Shared Event SettingLayoutZusatzText As EventHandler(Of SettingLayoutZusatzTextEventArgs)
	''' <summary>
	''' Pre-fills the args with GetLayoutZusatz, lets handlers overwrite ZusatzText, and returns the
	''' args so the caller reads the final text.
	''' </summary>
	Friend Function OnSettingLayoutZusatzText(ByVal AutoLayoutProviderDx As DorraLor.Dx.Components.AutoLayoutProviderDx) As SettingLayoutZusatzTextEventArgs
		Dim args As New SettingLayoutZusatzTextEventArgs(AutoLayoutProviderDx, RowType, GetLayoutZusatz)
		RaiseEvent SettingLayoutZusatzText(Me, args)
		Return args
	End Function

	Public Event ChangedIntern As EventHandler(Of ChangedInternEventArgs) Implements IChangedIntern.ChangedIntern
	Friend Sub OnChangedIntern(ByVal e As ChangedInternEventArgs) Implements IChangedIntern.OnChangedIntern
		RaiseEvent ChangedIntern(Me, e)
	End Sub
	''' <summary>
	''' Convenience overload that wraps the property name in args, raises through the other overload
	''' and returns the args for inspection.
	''' </summary>
	Friend Function OnChangedIntern(ByVal PropertyName As String) As ChangedInternEventArgs Implements IChangedIntern.OnChangedIntern
		Dim args As New ChangedInternEventArgs(PropertyName)
		OnChangedIntern(args)
		Return args
	End Function

	Public Event SettingEditableRow As EventHandler(Of SettingEditableRowEventArgs)
	Public Event RowChanged As EventHandler(Of RowChangedEventArgs) Implements IHasRowOfType.RowChanged
	Public Event MasterRowChanged As EventHandler(Of RowChangedEventArgs)

	Public Event EditableRowChanged As EventHandler(Of ObjectChangeEventArgs)

#Region "Property"
	''' <summary>
	''' The constructor seeds EditableRow with the master row, but the EditableRow setter overwrites
	''' it with the requested value at once, so handlers see the requested row and may replace it.
	''' </summary>
	Public Class SettingEditableRowEventArgs
		Inherits EventArgs

		Public ReadOnly Property CurrentMasterRow As XPBaseObject
		Public Property EditableRow As XPBaseObject

		Friend Sub New(ByVal CurrentMasterRow As XPBaseObject)
			Me._CurrentMasterRow = CurrentMasterRow
			Me.EditableRow = CurrentMasterRow
		End Sub
	End Class

	Public Class SettingLayoutZusatzTextEventArgs
		Inherits EventArgs
		Public Property ZusatzText As String
		Public ReadOnly Property RowType As Type
		Public ReadOnly Property AutoLayoutProviderDx As DorraLor.Dx.Components.AutoLayoutProviderDx
		Friend Sub New(ByVal AutoLayoutProviderDx As DorraLor.Dx.Components.AutoLayoutProviderDx, ByVal RowType As Type, ZusatzText As String)
			Me._AutoLayoutProviderDx = AutoLayoutProviderDx
			Me._RowType = RowType
			Me.ZusatzText = ZusatzText
		End Sub
	End Class

	Private _RowTypeName As String = ""

	<Category("DorraLor")>
	<TypeConverter(GetType(Xpo.TypeConverter.InheritedTypeNameRsXpObjectConverter))>
	<Description("der Datentyp der anzuzeigenden Row (abgeleitet von XpBaseObject)")>
	<DefaultValue("")>
	Public Property RowTypeName As String
		Get
			Return Me._RowTypeName
		End Get
		Set(value As String)
			' Early exit means ChangedIntern fires only on a real change of the type name.
			If Me._RowTypeName = value Then Exit Property
			Me._RowTypeName = value
			Me.OnChangedIntern("RowTypeName")
		End Set
	End Property
	Private _RowType As Type

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public Overridable Property RowType As Type
		Get
			' Resolution order is cached type, then RowTypeName, then GetRowType. Once a type is
			' cached, a later RowTypeName change has no effect unless RowType is assigned
			' directly.
			If Me._RowType Is Nothing Then
				If Me.RowTypeName <> "" Then Me._RowType = DorraLor.FktTypes.GetTypeFromTypename(Me.RowTypeName)
			End If
			If Me._RowType Is Nothing Then Me._RowType = GetRowType()
			Return Me._RowType
		End Get
		Set(value As Type)
			If Me._RowType Is value Then Exit Property
			Me._RowType = value
		End Set
	End Property
	''' <summary>
	''' The base version throws at runtime and returns Nothing only in the designer. A derived
	''' control with an empty RowTypeName must override it.
	''' </summary>
	Public Overridable Function GetRowType() As Type
		If Not ExtensionsControl.IsDesignerHosted(Me) Then
			Throw New NotImplementedException(String.Format("RowType nicht definiert --> Function 'GetRowType' muss überschrieben werden in {0} / {1}", Me.GetType.Name, Me.Name))
		End If
		Return Nothing
	End Function

	Private _TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos = Nothing

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public ReadOnly Property TypeColumnInfos As Global.DorraLor.Helpers.TypeColumnInfos
		Get
			' Looked up once for the RowType in effect at first access and cached after that.
			If Me._TypeColumnInfos Is Nothing Then Me._TypeColumnInfos = GlobalInfos.TypeColumnInfos.GetItemForType(Me.RowType)
			Return Me._TypeColumnInfos
		End Get
	End Property
	Public Event IsEditingChanged As EventHandler
	Private _IsEditing As Boolean = False

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public Property IsEditing As Boolean
		Get
			Return Me._IsEditing
		End Get
		Friend Set(value As Boolean)
			' IsEditingChanged is raised only when the flag actually flips.
			If Me._IsEditing = value Then Exit Property
			Me._IsEditing = value
			RaiseEvent IsEditingChanged(Me, EventArgs.Empty)
		End Set
	End Property
	Private WithEvents _EditableRow As XPBaseObject = Nothing

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public Overridable Property EditableRow As XPBaseObject
		Get
			Return Me._EditableRow
		End Get
		Set(value As XPBaseObject)
			' Assigning the same instance does nothing: no events, and IsEditing stays as it was.
			If Me._EditableRow Is value Then Exit Property
			' Reading CurrentMasterRow here may trigger the master-control search, including its
			' exception.
			Dim args As New SettingEditableRowEventArgs(Me.CurrentMasterRow)
			args.EditableRow = value
			RaiseEvent SettingEditableRow(Me, args)
			' The stored row is whatever handlers left in args, which may differ from value.
			' Because the field is WithEvents, this assignment moves the Changed subscription to
			' the new object.
			Me._EditableRow = args.EditableRow
			' A freshly set row always starts in the not-editing state.
			Me.IsEditing = False
			Me.OnRowChanged(New RowChangedEventArgs(Me._EditableRow))
		End Set
	End Property
	''' <summary>
	''' Always a one-element sequence containing the resolved RowType.
	''' </summary>
	Public Overridable ReadOnly Property RowTypes As IEnumerable(Of Type) Implements IHasRowOfType.RowTypes
		Get
			Return {RowType}
		End Get
	End Property
	Private _LayoutSaveName As String = ""

	<Category("DorraLor")>
	<Description("Name für den LayoutProvider beim Speichern/Laden der Layouts, wenn leer dann Typename")>
	<DefaultValue("")>
	Public Overridable Property LayoutSaveName As String
		Get
			Return Me._LayoutSaveName
		End Get
		Set(value As String)
			If Me._LayoutSaveName = value Then Exit Property
			Me._LayoutSaveName = value
			Me.OnChangedIntern("LayoutSaveName")
		End Set
	End Property
	Private _LayoutSaveZusatz As String = ""

	<Category("DorraLor")>
	<Description("Zusatz für den LayoutProvider beim Speichern/Laden der Layouts")>
	<DefaultValue("")>
	Public Overridable Property LayoutSaveZusatz As String
		Get
			Return Me._LayoutSaveZusatz
		End Get
		Set(value As String)
			If Me._LayoutSaveZusatz = value Then Exit Property
			Me._LayoutSaveZusatz = value
			Me.OnChangedIntern("LayoutSaveZusatz")
		End Set
	End Property

#End Region
#Region "MasterRow Property"
	''' <summary>
	''' When False, object-change forwarding, EditableRowChanged, and the first-runtime load and
	''' handle checks are skipped.
	''' </summary>
	<Category("DorraLor")>
	<DefaultValue(True)>
	<Description("gibt an, ob das Control aktiv ist, also die Daten holt")>
	Public Property IsActiv As Boolean = True

	Private _MasterRowTypeName As String = ""

	<Category("DorraLor")>
	<TypeConverter(GetType(Xpo.TypeConverter.InheritedTypeNameRsXpObjectConverter))>
	<Description("der Datentyp der Master - Row (abgeleitet von XpBaseObject)")>
	<DefaultValue("")>
	Public Property MasterRowTypeName As String
		Get
			Return Me._MasterRowTypeName
		End Get
		Set(value As String)
			If Me._MasterRowTypeName = value Then Exit Property
			Me._MasterRowTypeName = value
			Me.OnChangedIntern("MasterRowTypeName")
		End Set
	End Property
	Private _MasterRowType As Type = Nothing

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public Overridable Property MasterRowType As Type
		Get
			' Unlike RowType there is no override fallback: an empty MasterRowTypeName leaves this
			' Nothing. The setter does no change check and raises no ChangedIntern.
			If Me._MasterRowType Is Nothing Then
				If Me.MasterRowTypeName <> "" Then Me._MasterRowType = DorraLor.FktTypes.GetTypeFromTypename(Me.MasterRowTypeName)
			End If
			Return Me._MasterRowType
		End Get
		Set(value As Type)
			Me._MasterRowType = value
		End Set
	End Property

	Public Function GetRow() As Object Implements IHasRowOfType.GetRow
		Return Me.EditableRow
	End Function

	Private WithEvents _ControlWithMasterRow As IHasRowOfType

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public Overridable Property ControlWithMasterRow As IHasRowOfType
		Get
			' Returns Nothing inside the designer, so CurrentMasterRow is also Nothing there.
			If ExtensionsControl.IsDesignerHosted(Me) Then Return Nothing
			If Me._ControlWithMasterRow Is Nothing Then
				If Me.MasterRowType IsNot Nothing Then
					' The ancestor search runs only when MasterRowType is set, and a found control
					' is cached.
					Me._ControlWithMasterRow = mExtensionsInterfaces.FindParentWithInterfaceIHasRowOfTypeMitSubControls(Me, Me.MasterRowType)
					If Me._ControlWithMasterRow Is Nothing Then
						' The exception is thrown only once the control sits on a form. Before
						' that, the getter returns Nothing and the search repeats on the next
						' access.
						If Me.FindForm IsNot Nothing Then
							Throw New System.Exception(String.Format("ControlWithMasterRow nicht gefunden für MasterRowType='{0}' in ControlType='{1}', Name='{2}", Me.MasterRowType?.Name, Me.GetType.Name, Me.Name))
						End If
					End If
				End If
			End If
			Return Me._ControlWithMasterRow
		End Get
		Set(value As IHasRowOfType)
			' Assigning the WithEvents field rewires the RowChanged relay to the new master
			' control.
			If Me._ControlWithMasterRow Is value Then Exit Property
			Me._ControlWithMasterRow = value
		End Set
	End Property

	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	<Browsable(False)>
	Public ReadOnly Property CurrentMasterRow As XPBaseObject
		Get
			' Null-conditional access yields Nothing when no master control is known.
			Return Me.ControlWithMasterRow?.GetRow
		End Get
	End Property
#End Region

	''' <summary>
	''' Sets the master type and control explicitly, bypassing the ancestor search.
	''' </summary>
	Public Sub InitMasterRow(ByVal MasterRowType As Type, ByVal ControlWithMasterRow As IHasRowOfType)
		Me.MasterRowType = MasterRowType
		Me.ControlWithMasterRow = ControlWithMasterRow
	End Sub

	Private Sub _ControlWithMasterRow_RowChanged(sender As Object, e As RowChangedEventArgs) Handles _ControlWithMasterRow.RowChanged
		RaiseEvent MasterRowChanged(Me, e)
	End Sub

	''' <summary>
	''' Example: BeginEdit or PropertyChanged sets IsEditing True, while EndEdit or CancelEdit sets
	''' it False. Any other reason leaves the flag unchanged, and every reason is still forwarded.
	''' </summary>
	Private Sub _EditableRow_Changed(sender As Object, e As ObjectChangeEventArgs) Handles _EditableRow.Changed
		If Not Me.IsActiv Then Exit Sub
		Select Case e.Reason
			Case ObjectChangeReason.CancelEdit, ObjectChangeReason.EndEdit
				Me.IsEditing = False
			Case ObjectChangeReason.BeginEdit
				Me.IsEditing = True
			Case ObjectChangeReason.PropertyChanged
				Me.IsEditing = True
		End Select
		Me.OnEditableRowChanged(e)
	End Sub

	''' <summary>
	''' Public so other code can raise the event; it is gated by IsActiv just like the internal
	''' path.
	''' </summary>
	Public Sub OnEditableRowChanged(ByVal e As ObjectChangeEventArgs)
		If Not Me.IsActiv Then Exit Sub
		RaiseEvent EditableRowChanged(Me, e)
	End Sub

	Private Sub ControlWithEditableRow_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
	End Sub

	''' <summary>
	''' When no row was supplied and the row type equals the master type, the control shows the
	''' master's own object. It is set through EditableRow, so SettingEditableRow and RowChanged
	''' fire.
	''' </summary>
	Private Sub ControlWithEditableRow_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
		If Not Me.IsActiv Then Exit Sub
		If Me.EditableRow Is Nothing Then
			If Me.RowType Is Me.MasterRowType Then
				Me.EditableRow = Me.ControlWithMasterRow?.GetRow
			End If
		End If
		' Reading the property forces the ancestor search now, so a missing master control fails
		' at load time rather than at first use.
		If Me.MasterRowType IsNot Nothing Then
			Dim x = Me.ControlWithMasterRow
		End If
	End Sub

	''' <summary>
	''' With the base GetRowType, an undefined type already throws inside the RowType getter. This
	''' message is reached only when an override returns Nothing.
	''' </summary>
	Private Sub ControlWithEditableRow_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
		If Not Me.IsActiv Then Exit Sub
		If Not ExtensionsControl.IsDesignerHosted(Me) Then
			If Me.RowType Is Nothing Then
				Throw New System.Exception(String.Format("RowType nicht definiert in {0}", Me.GetType.Name))
			End If
		End If
	End Sub

	''' <summary>
	''' Raises RowChanged for the current EditableRow, for example after its contents were reloaded.
	''' </summary>
	Public Sub OnRowChanged()
		OnRowChanged(New RowChangedEventArgs(Me.EditableRow))
	End Sub
	Public Sub OnRowChanged(ByVal e As RowChangedEventArgs)
		RaiseEvent RowChanged(Me, e)
	End Sub

	Private Function GetLayoutZusatz() As String
		Dim SaveName = Me.LayoutSaveName
		' An empty LayoutSaveName falls back to an underscore plus the type name; for example, a
		' RowType named Kunde gives "_Kunde". This requires RowType to resolve.
		If SaveName = "" Then
			SaveName = String.Format("_{0}", Me.RowType.Name)
		End If
		SaveName.ThRef(Me.LayoutSaveZusatz, "")
		Return SaveName
	End Function
End Class

End Namespace
