' Object identified by a string key, carrying a tag and name/value tags for the ITag interface.
' Key never reads as Nothing, because an unset key reads as an empty string. Key and Tag setters
' raise the change events through SetValue.
Imports System.ComponentModel
Imports IOptiObjects

Namespace Base
    <Serializable()>
    Public Class KeyTag
        Inherits RensaBex.Base.ObjectBase
        Implements IKeyTag
        Public Overridable Property Key As String Implements IKeyTag.Key
            Get
                Return If(_Key Is Nothing, "", _Key)
            End Get
            Set(value As String)
                ' SetValue compares the raw field, so changing Nothing to "" raises
                ' PropertyChanged even though the getter returns "" in both cases.
                SetValue(_Key, value)
            End Set
        End Property
        Private _Key As String

        Public Property Tag As String Implements ITag.Tag
            Get
                Return Me._Tag
            End Get
            Set(value As String)
                SetValue(_Tag, value)
            End Set
        End Property
        Private _Tag As String
        <TypeConverter(GetType(TypeConverter.UniversalCollectionTypeConverter))>
        Private Property Tags_IF As IEnumerable(Of INameText) Implements ITag.Tags
            Get
                Return Me._Tags
            End Get
            Set(value As IEnumerable(Of INameText))
                ' The value must really be a NameText array or Nothing, because the runtime
                ' conversion to NameText() fails for any other enumerable.
                Me._Tags = value
            End Set
        End Property
        Private _Tags() As NameText

        Public Overrides Function ToString() As String
            Return $"Key={Key}"
        End Function

    End Class
End Namespace
