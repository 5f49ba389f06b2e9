' Stores name and value string pairs in a plain list that property grids show through
' UniversalCollectionTypeConverter, with each NameText persisted via XtraSerializable.
Imports System.ComponentModel

Imports DevExpress.Utils.Serializing
Imports galdaTix.Base

Namespace Base
	<Serializable>
	<TypeConverter(GetType(UniversalCollectionTypeConverter))>
	Public Class NameTextList
		Inherits List(Of NameText)

		''' <summary>
		''' Builds the pair, appends it and returns it, so the caller can keep changing the stored
		''' item.
		''' </summary>
		Public Overloads Function Add(Name As String, Value As String) As NameText
			Dim NT As New NameText(Name, Value)
			MyBase.Add(NT)
			Return NT
		End Function

		''' <summary>
		''' The grid shows only the item count, e.g. "Items: 3".
		''' </summary>
		Public Overrides Function ToString() As String
			Return "Items: " & Count
		End Function
	End Class

	<Serializable>
	<TypeConverter(GetType(ExpandableObjectConverter))>
	Public Class NameText
		Inherits PropertyChangedBaseDraw

		<DefaultValue("")>
		<XtraSerializableProperty>
		Public Property Name As String

		<DefaultValue("")>
		<XtraSerializableProperty>
		Public Property Value As String

		Sub New()

		End Sub

		Sub New(Name As String, Value As String)
			Me.New()
			Me.Name = Name
			Me.Value = Value
		End Sub

		Public Overrides Function ToString() As String
			Return Name & ": " & Value
		End Function

	End Class
End Namespace
