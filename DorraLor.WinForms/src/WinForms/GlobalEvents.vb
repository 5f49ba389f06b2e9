' Defines WinForms-specific notifications and publishes them in two ways. Message-style
' notifications put a one-entry key array into a DorraLor.GlobalEvents.MessageEventArgs and
' forward it to DorraLor.GlobalEvents.OnMessage. Each of these has a Function that creates the
' args, forwards them and returns them so the caller can read what handlers set, and a Sub that
' only forwards. OpeningForm and BindComponentToDataSource are instead shared events of this
' class. Their args derive from CancelEventArgs, so handlers can veto the action.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Windows.Forms

Namespace WinForms
Public Class GlobalEvents

	Public Class MessageNeedOwnerEventArgs
		Inherits DorraLor.GlobalEvents.MessageEventArgs

		''' <summary>
		''' The constructor does not set it. It holds an owner only if a handler of the NeedOwner
		''' message assigns one, and the caller reads it from the args that OnMessageNeedOwner
		''' returns.
		''' </summary>
		Public Property Owner As System.Windows.Forms.IWin32Window

		Public Sub New()
			MyBase.New({"NeedOwner"})
		End Sub

	End Class
	Public Shared Function OnMessageNeedOwner(Sender As Object) As MessageNeedOwnerEventArgs
		Dim arg As New MessageNeedOwnerEventArgs
		OnMessageNeedOwner(Sender, arg)
		Return arg
	End Function

	Public Shared Sub OnMessageNeedOwner(Sender As Object, e As MessageNeedOwnerEventArgs)
		DorraLor.GlobalEvents.OnMessage(Sender, e)
	End Sub

	Public Class MessageControlHandleCreatingEventArgs
		Inherits DorraLor.GlobalEvents.MessageEventArgs
		Public ReadOnly Property Control As Control
		Public Sub New(Control As Control)
			MyBase.New({"ControlHandleCreating"})
			Me.Control = Control
		End Sub

	End Class
	Public Shared Function OnMessageControlHandleCreating(Control As Control) As MessageControlHandleCreatingEventArgs
		Dim arg As New MessageControlHandleCreatingEventArgs(Control)
		OnMessageControlHandleCreating(arg)
		Return arg
	End Function

	Public Shared Sub OnMessageControlHandleCreating(e As MessageControlHandleCreatingEventArgs)
		' The control itself goes to OnMessage as sender, unlike OnMessageNeedOwner, which takes a
		' separate Sender.
		DorraLor.GlobalEvents.OnMessage(e.Control, e)

	End Sub

	Public Class MessageControlHandleCreatedEventArgs
		Inherits DorraLor.GlobalEvents.MessageEventArgs
		Public ReadOnly Property Control As Control
		Public Sub New(Control As Control)
			MyBase.New({"ControlHandleCreated"})
			Me.Control = Control
		End Sub

	End Class
	Public Shared Function OnMessageControlCreated(Control As Control) As MessageControlHandleCreatedEventArgs
		Dim arg As New MessageControlHandleCreatedEventArgs(Control)
		OnMessageControlCreated(arg)
		Return arg
	End Function

	Public Shared Sub OnMessageControlCreated(e As MessageControlHandleCreatedEventArgs)
		DorraLor.GlobalEvents.OnMessage(e.Control, e)
	End Sub
	Public Class MessageControlLoadedEventArgs
		Inherits DorraLor.GlobalEvents.MessageEventArgs
		Public ReadOnly Property Control As Control
		Public Sub New(Control As Control)
			MyBase.New({"ControlLoaded"})
			Me.Control = Control
		End Sub

	End Class
	Public Shared Function OnMessageControlLoaded(Control As Control) As MessageControlLoadedEventArgs
		Dim arg As New MessageControlLoadedEventArgs(Control)
		' Overload resolution picks the OnMessageControlCreated overload that takes
		' MessageControlLoadedEventArgs, so this still publishes the ControlLoaded message with
		' the control as sender.
		OnMessageControlCreated(arg)
		Return arg
	End Function

	Public Shared Sub OnMessageControlCreated(e As MessageControlLoadedEventArgs)
		DorraLor.GlobalEvents.OnMessage(e.Control, e)
	End Sub


	Public Class OpeningFormEventArgs
		Inherits CancelEventArgs

		Public ReadOnly Property Form As Form
		Public ReadOnly Property Owner As IWin32Window
		Public ReadOnly Property FormType As Type
		''' <summary>
		''' All four values are fixed at construction. Handlers can change only the inherited
		''' Cancel.
		''' </summary>
		Public ReadOnly Property ModeFormShow As En.ModeFormShow

		Public Sub New(Owner As IWin32Window, FormType As Type, ModeFormShow As En.ModeFormShow, Form As Form)
			Me.Form = Form
			Me.Owner = Owner
			Me.FormType = FormType
			Me.ModeFormShow = ModeFormShow
		End Sub
	End Class
	Public Shared Event OpeningForm As EventHandler(Of OpeningFormEventArgs)
	Public Shared Sub OnOpeningForm(Sender As Object, e As OpeningFormEventArgs)

		' With no handlers attached, nothing happens and e.Cancel stays False. Otherwise the
		' caller reads e.Cancel afterwards to learn whether a handler vetoed the form.
		RaiseEvent OpeningForm(Sender, e)
	End Sub


	Public Class BindComponentToDataSourceEventArgs
		Inherits CancelEventArgs

		Public Property Wann As En.Wann
		Public Property BindableComponent As IBindableComponent
		Public Property PropertyName As String
		Public Property DataSource As Object
		Public Property DataMember As String
		Public Property DataSourceUpdateMode As DataSourceUpdateMode
		Public Property FormatString As String
		''' <summary>
		''' The properties are settable, so handlers can rewrite the binding parameters before the
		''' caller reads them back. The constructor sets neither ControlUpdateMode nor Binding, so
		''' they stay OnPropertyChanged and Nothing unless a handler changes them.
		''' </summary>
		Public Property ControlUpdateMode As ControlUpdateMode = ControlUpdateMode.OnPropertyChanged
		Public Property Binding As Binding

		Public Sub New(Wann As En.Wann, BindableComponent As IBindableComponent, PropertyName As String, DataSource As Object,
					   DataMember As String, DataSourceUpdateMode As DataSourceUpdateMode, FormatString As String)
			Me.Wann = Wann
			Me.BindableComponent = BindableComponent
			Me.PropertyName = PropertyName
			Me.DataSource = DataSource
			Me.DataMember = DataMember
			Me.DataSourceUpdateMode = DataSourceUpdateMode
			Me.FormatString = FormatString
		End Sub
	End Class
	Public Shared Event BindComponentToDataSource As EventHandler(Of BindComponentToDataSourceEventArgs)
	Public Shared Sub OnBindComponentToDataSource(Sender As Object, e As BindComponentToDataSourceEventArgs)
		RaiseEvent BindComponentToDataSource(Sender, e)
	End Sub

	Public Class MessageComponetInitializedEventArgs
		Inherits DorraLor.GlobalEvents.MessageEventArgs
		Public ReadOnly Property Component As Component
		Public Sub New(Component As Component)
			' The key is spelled "ComponetInitialized", matching the class name.
			MyBase.New({"ComponetInitialized"})
			Me.Component = Component
		End Sub

	End Class
	Public Shared Function OnMessageComponetInitialized(Component As Component) As MessageComponetInitializedEventArgs
		Dim arg As New MessageComponetInitializedEventArgs(Component)
		OnMessageComponetInitialized(arg)
		Return arg
	End Function

	Public Shared Sub OnMessageComponetInitialized(e As MessageComponetInitializedEventArgs)
		' The component, not a separate sender, is passed to OnMessage.
		DorraLor.GlobalEvents.OnMessage(e.Component, e)
	End Sub

End Class
End Namespace
