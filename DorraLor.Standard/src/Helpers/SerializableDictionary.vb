Imports System.Runtime.Serialization

Namespace Helpers

    ''' <summary>
    ''' Dictionary that is serialized together with the object that holds it.
    ''' </summary>
    <Serializable>
    Public Class SerializableDictionary(Of TKey, TValue)
        Inherits Dictionary(Of TKey, TValue)

        Public Sub New()
        End Sub

        Protected Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

End Namespace
