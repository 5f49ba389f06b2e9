' Extends Id with a tag string, a list of name/value tags and a runtime object key. The list
' reaches the ITag interface through a private enumerable property that reads and writes the same
' field. ObjectKey is created lazily: the first read of an unset key makes a new Guid, and later
' reads return that same Guid.
Imports System.ComponentModel
Imports IOptiObjects

Namespace Base
    <Serializable()>
    Public Class IdTag
        Inherits RensaBex.Base.Id
        Implements IIdTag
        Public Property Tag As String Implements ITag.Tag
            Get
                Return Me._Tag
            End Get
            Set(value As String)
                SetValue(_Tag, value)
            End Set
        End Property
        Private _Tag As String

        Public Property Tags As NameTextLst
            Get
                Return Me._Tags
            End Get
            Set(value As NameTextLst)
                ' This setter assigns the field directly instead of using SetValue, so replacing
                ' the list raises no change events.
                Me._Tags = value
            End Set
        End Property
        Private _Tags As NameTextLst
        <TypeConverter(GetType(TypeConverter.UniversalCollectionTypeConverter))>
        Private Property Tags_IF As IEnumerable(Of INameText) Implements ITag.Tags
            Get
                Return Me.Tags
            End Get
            Set(value As IEnumerable(Of INameText))
                ' The enumerable is converted to NameTextLst at run time, so the value must be a
                ' NameTextLst or Nothing, otherwise an InvalidCastException is thrown.
                Me.Tags = value
            End Set
        End Property
        ''' <summary>
        ''' optional at runtime only
        ''' </summary>
        Public Property ObjectKey As Guid Implements IIdTag.ObjectKey
            Get
                ' An explicitly assigned Guid.Empty does not last: the next read replaces it with
                ' a new Guid.
                If _ObjectKey = Guid.Empty Then
                    _ObjectKey = Guid.NewGuid
                End If
                Return _ObjectKey
            End Get
            Set(value As Guid)
                _ObjectKey = value
            End Set
        End Property
        Private _ObjectKey As Guid

        Public Overrides Function ToString() As String
            Return MyBase.ToString
        End Function
    End Class
End Namespace
