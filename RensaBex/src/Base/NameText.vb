' Name/value string pairs and an observable collection of them with lookup by name. Each pair
' raises change events when it is edited. The default indexer scans the entries in order and
' returns the first one with the given name, or Nothing. With duplicate names, lst("a") returns
' the earliest entry named a.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports IOptiObjects


Namespace Base
    <Serializable()>
    Public Class NameTextLst
        Inherits RensaBex.Base.CollectionBase(Of NameText)

        Public Default ReadOnly Property ItemByName(Name As String) As NameText
            Get
                For Each Entry In Me
                    ' Under VB string equality a Nothing name and an empty name match each other.
                    If Entry.Name = Name Then Return Entry
                Next
                Return Nothing
            End Get
        End Property
    End Class
    <Serializable()>
    Public Class NameText
        Inherits RensaBex.Base.ObjectBase
        Implements INameText
        Public Property Name As String Implements INameText.Name
            Get
                Return _Name
            End Get
            Set(value As String)
                SetValue(_Name, value)
            End Set
        End Property
        Private _Name As String

        Public Property Value() As String Implements INameText.Value
            Get
                Return _Value
            End Get
            Set(ByVal Value As String)
                SetValue(_Value, Value)
            End Set
        End Property
        Private _Value As String
        Public Overrides Function ToString() As String
            ' A pair named Width with value 12 shows as "Width=12".
            Return $"{Name}={Value}"
        End Function

    End Class
End Namespace
