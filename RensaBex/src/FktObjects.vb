' Shared object utilities: a deep copy made by binary serialization, and a helper that sets one
' owner on every item of a list.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Friend Class FktObjects

    Public Shared Function CloneDeepOfT(Of T)(ByVal ObjToClone As T) As T
        Return DirectCast(CloneDeep(ObjToClone), T)
    End Function

    ''' <summary>
    ''' Every object in the graph must be serializable or Serialize throws; the result is a newly
    ''' built graph, not the input instance.
    ''' </summary>
    Public Shared Function CloneDeep(ByVal ObjToClone As Object) As Object
        Using MemStream As New MemoryStream()
            Using Writer As New BinaryWriter(MemStream)
                Dim Formatter As New BinaryFormatter()
                Formatter.Serialize(Writer.BaseStream, ObjToClone)
                ' Rewinds the stream, since writing leaves the position at the end and Deserialize
                ' would otherwise find no data.
                MemStream.Position = 0
                Return Formatter.Deserialize(MemStream)
            End Using
        End Using
    End Function

    Public Shared Sub DoSetOwnerToList(Of T)(ByVal Owner As T, ByVal Lst As IEnumerable(Of RensaBex.Interfaces.IOwner(Of T)))
        For Each Item As RensaBex.Interfaces.IOwner(Of T) In Lst
            Item.SetOwner(Owner)
        Next
    End Sub

End Class
