Namespace Lists
''' <summary>
''' Maps string keys to object values; no comparer is passed, so keys match case-sensitively by
''' ordinal comparison.
''' </summary>
<Serializable>
Public Class KeyObjectDictionary : Inherits Dictionary(Of String, Object)

  ''' <summary>
  ''' Declared explicitly because adding the protected deserialization constructor removes the
  ''' implicit parameterless one.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Lets the serializer rebuild the entries through Dictionary's own ISerializable support.
  ''' </summary>
  Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
    MyBase.New(info, context)
  End Sub
End Class

<Serializable>
Public Class KeyStringDictionary : Inherits Dictionary(Of String, String)

  ''' <summary>
  ''' Needed for the same reason as the parameterless constructor above.
  ''' </summary>
  Sub New()
  End Sub

  Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
    MyBase.New(info, context)
  End Sub

  ''' <summary>
  ''' Returns a new list in the dictionary's enumeration order. Changing the list does not change
  ''' the dictionary.
  ''' </summary>
  Public ReadOnly Property Items As List(Of KeyValuePair(Of String, String))
    Get
      Dim Lst = New List(Of KeyValuePair(Of String, String))

      For Each Item As KeyValuePair(Of String, String) In Me
        Lst.Add(Item)
      Next

      Return Lst
    End Get
  End Property

End Class
End Namespace
