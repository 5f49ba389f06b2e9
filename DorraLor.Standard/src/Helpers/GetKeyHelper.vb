Imports System.Reflection

Namespace Helpers
''' <summary>
''' Reads a key from items by reflection: the named public property of tItem is looked up once, and
''' the default property returns its value for a given item.
''' </summary>
Public Class GetKeyHelper(Of tKey, tItem)
    Private PropertyInfo As PropertyInfo

    Public Sub New(ByVal KeyFieldName As String)
        PropertyInfo = GetType(tItem).GetProperty(KeyFieldName)
    End Sub

    Default Public ReadOnly Property Key(ByVal Item As tItem) As tKey
        Get
            Return PropertyInfo.GetValue(Item)
        End Get
    End Property


End Class
End Namespace
