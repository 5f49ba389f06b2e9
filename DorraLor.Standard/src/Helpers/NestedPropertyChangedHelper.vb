' Walks an object graph by reflection, collects each reachable object that implements
' INotifyPropertyChanged, and then subscribes to those objects. The constructor does the
' collection first and the subscription second. Each received event sets IsChanged and is
' forwarded with its original sender and arguments. The shared GetPropertiesForType helpers filter
' a type's properties by their declared type and are separate from the walk.
Imports System.ComponentModel
Imports System.Reflection
Imports DorraLor.Extensions

Namespace Helpers

Public Class NestedPropertyChangedHelper
	Private Objects As New HashSet(Of INotifyPropertyChanged)
	Private Visited As New HashSet(Of Object)

	Public Sub New(ByVal obj As Object)
		AddObj(obj)
		AddHandlers()
	End Sub

	''' <summary>
	''' Recurses through the public instance property values; an implementing object is added even
	''' when it is a value type or passes IsIEnumerable, but the walk does not descend into those.
	''' </summary>
	Private Sub AddObj(ByVal obj As Object)
		If obj Is Nothing Then Return
		Dim Type As Type = obj.GetType
		If GetType(INotifyPropertyChanged).IsAssignableFrom(Type) Then
			Objects.Add(CType(obj, INotifyPropertyChanged))
		End If
		If Type.IsValueType = True Then Exit Sub
		If Type.IsIEnumerable = True Then Return
		' Visited stops cycles such as child-to-parent back references; Objects is a set too, so
		' repeats are not subscribed twice.
		If Not Visited.Add(obj) Then Return

		Dim AList = Type.GetProperties(BindingFlags.Instance Or BindingFlags.Public)
		' The Try wraps each property, so an exception skips only that property without being
		' reported.
		For Each asPropInfo As PropertyInfo In AList
			Try
				' Indexed properties throw here because no index is passed, so the Catch skips
				' them.
				Dim propValue As Object = asPropInfo.GetValue(obj)
				AddObj(propValue)
			Catch ex As Exception
			End Try
		Next

	End Sub

	Private Sub EhPropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
		IsChanged() = True
		RaiseEvent PropertyChanged(sender, e)
	End Sub

	Public Shared Function GetPropertiesForType(Of tProperty)(ByVal Type As Type) As List(Of Reflection.PropertyInfo)

		Return GetPropertiesForType(Of tProperty)(Type, BindingFlags.Instance Or BindingFlags.Public)

	End Function

	Public Shared Function GetPropertiesForType(Of tProperty)(ByVal Type As Type, ByVal BindingFlags As BindingFlags) As List(Of Reflection.PropertyInfo)
		Dim T As Type = GetType(tProperty)


		Dim result = New List(Of Reflection.PropertyInfo)
		For Each asPropInfo As PropertyInfo In Type.GetProperties(BindingFlags)


			' The test uses the declared type, so with tProperty as INotifyPropertyChanged a
			' property declared As Object is left out even if its value implements the interface.
			If T.IsAssignableFrom(asPropInfo.PropertyType) Then
				result.Add(asPropInfo)
			End If

		Next
		Return result
	End Function


	Private _IsChanged As Boolean
	<BrowsableAttribute(False)>
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
	Public Property IsChanged() As Boolean
		Get
			Return _IsChanged
		End Get
		Set(ByVal value As Boolean)
			If _IsChanged = value Then Return
			_IsChanged = value
			RaiseEvent Changed(Me, EventArgs.Empty)
		End Set
	End Property
	Public Event Changed As EventHandler
	Public Sub AddHandlers()
		For Each asObj In Objects
			AddHandler asObj.PropertyChanged, AddressOf Me.EhPropertyChanged
			Trace.WriteLine(asObj.GetType.Name)
		Next
	End Sub

	Public Sub RemoveHandlers()
		For Each asObj In Objects
			' AddressOf Me.EhPropertyChanged builds a delegate equal to the one added, so removal
			' matches.
			RemoveHandler asObj.PropertyChanged, AddressOf Me.EhPropertyChanged
		Next
	End Sub
	Public Sub ClearObjects()
		RemoveHandlers()
		' The set is cleared only after unsubscribing, because RemoveHandlers needs the objects to
		' detach from.
		Objects.Clear()
	End Sub

	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler
End Class
End Namespace
