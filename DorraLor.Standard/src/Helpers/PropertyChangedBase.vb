Imports System.ComponentModel
Imports System.Xml.Serialization
Imports DorraLor.Extensions

Namespace Helpers

<System.Serializable()>
<TypeConverter(GetType(ExpandableObjectConverter))>
<DefaultEvent("PropertyChanged")>
Public Class PropertyChangedBase
	Implements INotifyPropertyChanged, INotifyPropertyChanging, ICloneable

	Public Sub New()
		_DoNotFireEventChanged = False
	End Sub

	''' <summary>
	''' NonSerialized and XmlIgnore keep this flag out of serialized copies.
	''' </summary>
	<System.NonSerialized>
	Private _DoNotFireEventChanged As Boolean
	<Browsable(False)>
	<XmlIgnore>
	<DefaultValue(False)>
	Public Property DoNotFireEventChanged() As Boolean
		Get
			Return _DoNotFireEventChanged
		End Get
		Set(value As Boolean)
			_DoNotFireEventChanged = value
		End Set
	End Property

	''' <summary>
	''' Event that gets raised AFTER the value has been changed.
	''' </summary>
	<System.NonSerialized>
	Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Contains Event Information Including whether to cancel the change
	''' </summary>
	Public Class PropertyChangingEventArgs
		Inherits System.ComponentModel.PropertyChangingEventArgs

		''' <summary>
		''' Set this value to cancel the PropertyChange
		''' </summary>
		Public Property Cancel As Boolean

		Private mValueOld As Object
		Private mValueNew As Object
		''' <summary>
		''' The current value of the property
		''' </summary>
		''' <value>Current value of the property before it changed</value>
		''' <returns>Current value of the property</returns>
		Public Overloads Property ValueOld As Object
			Get
				Return Me.mValueOld
			End Get
			Private Set(value As Object)
				Me.mValueOld = value
			End Set
		End Property

		''' <summary>
		''' The new value the property is being changed to
		''' </summary>
		''' <value>The new value of the property</value>
		''' <returns>The new value of the property (what the user wants the property to be now)</returns>
		Public Overloads Property ValueNew As Object
			Get
				Return Me.mValueNew
			End Get
			Private Set(value As Object)
				Me.mValueNew = value
			End Set
		End Property

		''' <summary>
		''' Creates a new instance of the EventArgs for a Property Change
		''' </summary>
		''' <param name="PropName">The name of the property being changed</param>
		''' <param name="ValueOld">The current value</param>
		''' <param name="ValueNew">The new value</param>
		Sub New(ByVal PropName As String, ByVal ValueOld As Object, ByVal ValueNew As Object)
			MyBase.New(PropName)
			Me.ValueOld = ValueOld
			Me.ValueNew = ValueNew
		End Sub
	End Class

	<System.NonSerialized>
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	''' <summary>
	''' Sets the value inside ValueHolder to NewValue
	''' </summary>
	''' <param name="ValueHolder">Reference to variable to change</param>
	''' <param name="NewValue">New value to hold in ValueHolder</param>
	''' <returns>True if set, False if Value was already the same and didn't need changing</returns>
	Public Function SetValue(ByRef ValueHolder As Object, ByVal NewValue As Object) As Boolean
		' Raises no events at all, unlike the generic overload. Object.Equals treats two Nothing
		' values as equal.
		If Object.Equals(NewValue, ValueHolder) Then Return False
		ValueHolder = NewValue
		Return True
	End Function

	''' <summary>
	''' Sets the value inside ValueHolder to NewValue
	''' </summary>
	''' <param name="ValueHolder">Reference to variable to change</param>
	''' <param name="NewValue">New value to hold in ValueHolder</param>
	''' <param name="PropertyName">The name of the property</param>
	''' <returns>True if set, False if Value was already the same or if a property changing or changed event cancelled the change and didn't need changing</returns>
	Public Function SetValue(Of T)(ByRef ValueHolder As T, ByVal NewValue As T, <System.Runtime.CompilerServices.CallerMemberName> Optional ByVal PropertyName As String = Nothing) As Boolean
		' Example: setting an Integer field holding 5 to 5 returns False and raises neither event.
		If Object.Equals(NewValue, ValueHolder) Then Return False
		' The order matters. The changing event is raised while ValueHolder still holds the old
		' value, and it can cancel before the assignment. The changed event follows only after the
		' value is stored.
		Dim args As PropertyChangingEventArgs = Me.OnPropertyChanging(PropertyName, ValueHolder, NewValue)
		' While DoNotFireEventChanged is True no handler runs, so Cancel stays False and the value
		' is always assigned.
		If args.Cancel Then Return False
		ValueHolder = NewValue
		OnPropertyChanged(PropertyName)
		Return True
	End Function

	''' <summary>
	''' See SetValue, same functionality there for backwards compatibility
	''' </summary>
	''' <param name="NewValue">New value to hold in ValueHolder</param>
	''' <param name="ValueHolder">Reference to variable to change</param>
	''' <param name="PropertyName">The name of the property</param>
	''' <returns>True if set, False if Value was already the same or if a property changing or changed event cancelled the change and didn't need changing</returns>
	Public Function ValueSet(Of T)(ByVal NewValue As T, ByRef ValueHolder As T, <System.Runtime.CompilerServices.CallerMemberName> Optional ByVal PropertyName As String = Nothing) As Boolean
		' Argument order is swapped against SetValue. ValueHolder is passed ByRef through, so the
		' caller's field is updated.
		Return SetValue(Of T)(ValueHolder, NewValue, PropertyName)
	End Function
	Public Function OnPropertyChanging(ByVal PropName As String, ByVal ValueOld As Object, ByVal ValueNew As Object) As PropertyChangingEventArgs
		'-- CreateEvent
		Dim eL As New PropertyChangingEventArgs(PropName, ValueOld, ValueNew)
		' The args are returned so the caller reads Cancel after all handlers ran; the last
		' handler to set it wins.
		Me.OnPropertyChanging(eL)
		'-- Return
		Return eL
	End Function

	Public Sub OnPropertyChanging(ByVal e As PropertyChangingEventArgs)
		If DoNotFireEventChanged Then Return
		' The event carries the nested subclass. Handlers typed to the base
		' PropertyChangingEventArgs must cast it to read Cancel, ValueOld and ValueNew.
		RaiseEvent PropertyChanging(Me, e)
	End Sub

	Public Sub OnPropertyChanged(ByVal info As String)
		Me.OnPropertyChanged(New PropertyChangedEventArgs(info))
	End Sub
	Public Sub OnPropertyChanged(e As PropertyChangedEventArgs)
		If DoNotFireEventChanged Then Return
		RaiseEvent PropertyChanged(Me, e)
	End Sub

	''' <summary>
	''' Compares the NewValue with the OldValue and raises a PropertyChanging Event.
	''' </summary>
	''' <typeparam name="T"></typeparam>
	''' <param name="NewValue">The new Value. This value will be compared to ''<paramref name="OldValue"/>''.</param>
	''' <param name="OldValue">The old Value. This value will be compared to ''<paramref name="NewValue"/>''</param>
	''' <param name="PropertyName">The Propertyname to void.</param>
	''' <returns>If newValue And oldValue are equals then the return value will be "false"; else "true"</returns>
	Public Function DoPcIfNotEqual(Of T)(ByVal NewValue As T, ByVal OldValue As T, <System.Runtime.CompilerServices.CallerMemberName> Optional ByVal PropertyName As String = Nothing) As Boolean
		' Assigns nothing and raises only PropertyChanged, never PropertyChanging; the caller
		' stores the value itself.
		If Object.Equals(NewValue, OldValue) Then
			Return False
		Else
			DoPc(PropertyName)
			Return True
		End If
	End Function

	''' <summary>
	''' Raises the PropertyChanged Event.
	''' </summary>
	''' <param name="PropertyName">The Propertyname to void. Default is the propertyname of the calling Property.</param>
	Public Sub DoPc(<System.Runtime.CompilerServices.CallerMemberName> Optional ByVal PropertyName As String = Nothing)
		Me.OnPropertyChanged(PropertyName)
	End Sub

	''' <summary>
	''' Clones this Object (return a new Object, that all properties has the same Value, as [Me]
	''' It uses CloneSerializableObject (so this object must be serializable)
	''' </summary>
	''' <returns></returns>
	''' <remarks>The cloned object must no be of the same type as [Me], but you must alway define wich type the return value should be.
	''' This can be done by the generic overload "Clone(Of T)()". See other qemarks there.
	''' </remarks>
	Public Overridable Function Clone() As Object Implements System.ICloneable.Clone
		Return FktObject.CloneSerializableObject(Me)
	End Function

	''' <summary>
	''' Clones this Object (return a new Object, that all properties has the same Value, as [Me]
	''' It uses CloneSerializableObject (so this object must be serializable)
	''' </summary>
	''' <returns></returns>
	''' <remarks>The cloned object must no be of the same type as [Me], but you must alway define wich type the return value should be.</remarks>
	Public Function Clone(Of T As PropertyChangedBase)() As T
		' Throws InvalidCastException if the clone is not a T.
		Return CType(Clone(), T)
	End Function

	Public Sub SetDefaultValuesToProperties()
		' GetProperties without flags returns public instance and static properties.
		For Each asProp In Me.GetType.GetProperties
			Dim DefAttr = asProp.GetFirstAttribute(Of DefaultValueAttribute)
			If DefAttr IsNot Nothing Then
				Try
					' This goes through each setter, so properties built on SetValue raise their
					' events here. A read-only property or a mismatched default type throws, and
					' the rethrow stops the remaining properties. DoNotFireEventChanged itself
					' carries DefaultValue(False), so this resets it.
					asProp.SetValue(Me, DefAttr.Value)
				Catch ex As Exception
					Throw
				End Try
			End If
		Next
	End Sub
End Class

End Namespace
