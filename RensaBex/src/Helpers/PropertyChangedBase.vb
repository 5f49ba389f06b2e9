' Change notification with a cancellable pre-change step. The generic SetValue compares the old
' and new values, raises PropertyChanging with both of them, and only writes the field and raises
' PropertyChanged if Cancel is not left set. Derived setters pass their backing field by
' reference, and the caller's member name becomes the property name in the events. Both events are
' marked NonSerialized, so an object restored by binary serialization starts with no subscribers.
' SetDefaultValuesToProperties uses reflection to write DefaultValue attribute values through the
' property setters, which can raise the change events themselves.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace Helpers

    <Serializable()>
    <DefaultEvent("PropertyChanged")>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class PropertyChangedBase
        Implements INotifyPropertyChanged, INotifyPropertyChanging

        <NonSerialized()>
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        <NonSerialized()>
        Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

        ''' <summary>
        ''' This object-typed overload writes the holder without raising either event; only the
        ''' return value says whether anything changed.
        ''' </summary>
        Public Function SetValue(ByRef ValueHolder As Object, NewValue As Object) As Boolean
            If Object.Equals(NewValue, ValueHolder) Then
                Return False
            Else
                ValueHolder = NewValue
                Return True
            End If
        End Function

        Public Function SetValue(Of T)(ByRef ValueHolder As T, NewValue As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Boolean
            ' Object.Equals copes with Nothing on either side and compares boxed values by
            ' content, so setting 5 over 5 returns False and raises nothing.
            If Object.Equals(NewValue, ValueHolder) Then
                Return False
            Else
                ' Cancel is read after every PropertyChanging handler has run, so the value left
                ' by the last handler that touched it decides.
                If OnPropertyChanging(PropertyName, ValueHolder, NewValue).Cancel Then
                    Return False
                Else
                    ' The field is written before PropertyChanged is raised, so handlers see the
                    ' new value.
                    ValueHolder = NewValue
                    OnPropertyChanged(PropertyName)
                    Return True
                End If
            End If
        End Function

        ''' <summary>
        ''' Same as SetValue with the first two arguments swapped.
        ''' </summary>
        Public Function ValueSet(Of T)(NewValue As T, ByRef ValueHolder As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Boolean
            Return Me.SetValue(Of T)(ValueHolder, NewValue, PropertyName)
        End Function

        Public Function OnPropertyChanging(PropName As String, ValueOld As Object, ValueNew As Object) As PropertyChangingEventArgs
            Dim e As New PropertyChangingEventArgs(PropName, ValueOld, ValueNew)
            OnPropertyChanging(e)
            Return e
        End Function

        Public Sub OnPropertyChanging(e As PropertyChangingEventArgs)
            RaiseEvent PropertyChanging(Me, e)
        End Sub

        Public Sub OnPropertyChanged(propertyName As String)
            OnPropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End Sub

        Public Sub OnPropertyChanged(Sender As Object, e As PropertyChangedEventArgs)
            RaiseEvent PropertyChanged(Sender, e)
        End Sub

        ''' <summary>
        ''' Raises PropertyChanged without storing anything; the caller keeps its own state.
        ''' </summary>
        Public Function DoPcIfNotEqual(Of T)(NewValue As T, OldValue As T, <CallerMemberName> Optional PropertyName As String = Nothing) As Boolean
            If Object.Equals(NewValue, OldValue) Then
                Return False
            Else
                DoPc(PropertyName)
                Return True
            End If
        End Function

        Public Sub DoPc(<CallerMemberName> Optional PropertyName As String = Nothing)
            OnPropertyChanged(PropertyName)
        End Sub

        Public Sub SetDefaultValuesToProperties()
            ' GetProperties returns the public instance properties, inherited ones included.
            ' Properties without DefaultValue are left as they are. A DefaultValue whose type does
            ' not fit the property makes Prop.SetValue throw.
            For Each Prop As PropertyInfo In Me.GetType().GetProperties()
                If Prop.CanWrite Then
                    Dim Attr As DefaultValueAttribute = ExtensionsAttribute.GetFirstAttribute(Of DefaultValueAttribute)(Prop)
                    If Attr IsNot Nothing Then Prop.SetValue(Me, Attr.Value)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Inside this class the name refers to this nested type, not the System.ComponentModel
        ''' one, so handlers can cast the event argument to it to read both values and set Cancel.
        ''' </summary>
        Public Class PropertyChangingEventArgs
            Inherits System.ComponentModel.PropertyChangingEventArgs

            Public Property Cancel As Boolean

            Public Property ValueOld As Object
                Get
                    Return mValueOld
                End Get
                Private Set(value As Object)
                    mValueOld = value
                End Set
            End Property
            Private mValueOld As Object

            Public Property ValueNew As Object
                Get
                    Return mValueNew
                End Get
                Private Set(value As Object)
                    mValueNew = value
                End Set
            End Property
            Private mValueNew As Object

            Public Sub New(PropName As String, ValueOld As Object, ValueNew As Object)
                MyBase.New(PropName)
                Me.ValueOld = ValueOld
                Me.ValueNew = ValueNew
            End Sub
        End Class

    End Class

End Namespace
