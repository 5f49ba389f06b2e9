Option Strict On

Imports System.Xml
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace Helpers.XML

    ''' <summary>
    ''' XmlSerializer cannot write an IDictionary, so entries travel as a list of Pair structures.
    ''' </summary>
    Public Class XmlSerializerForDictionary

        Public Shared Sub WriteXml(Of TKey, TValue)(ByVal writer As System.Xml.XmlWriter, ByVal dict As System.Collections.Generic.IDictionary(Of TKey, TValue))
            ' Translate the IDictionary into a List(of Pair(Of TKey, TValue)) 
            ' which we know how to serialize
            Dim pairs As New System.Collections.Generic.List(Of Pair(Of TKey, TValue))(dict.Count)
            For Each kvp As System.Collections.Generic.KeyValuePair(Of TKey, TValue) In dict
                Dim pair As New Pair(Of TKey, TValue)(kvp)
                pairs.Add(pair)
            Next


            ' now we can serialize the List(of Pair(Of TKey, TValue))
            ' The ExtraTypes parameter allows us to deserialize even if 
            ' we can't explicitly name it in the signature 
            ' i.e. TKey and TValue could be custom types deriving from
            ' the types specified here
            Dim xmls As New System.Xml.Serialization.XmlSerializer(pairs.GetType(), ExtraTypes)

            ' Writes the list as a child of the element the writer is currently in.
            xmls.Serialize(writer, pairs)
        End Sub

        Public Shared Sub ReadXml(Of TKey, TValue)(ByVal reader As System.Xml.XmlReader, ByVal dict As System.Collections.Generic.IDictionary(Of TKey, TValue))
            ' The reader should be positioned at the start of the
            ' Dictionary object 
            ' Here we push past that start and position ourself at 
            ' the start of the first item in the dictionary
            reader.Read()

            ' We know how to Deserialize a List(Of Pair(Of TKey, TValue))
            ' The ExtraTypes parameter allows us to deserialize even if 
            ' we can't explicitly name it in the signature 
            ' i.e. TKey and TValue could be custom types deriving from
            ' the types specified here
            Dim xmls As New System.Xml.Serialization.XmlSerializer(GetType(System.Collections.Generic.List(Of Pair(Of TKey, TValue))), ExtraTypes)

            ' With no extra types, an Object-typed key or value of a type XmlSerializer does not
            ' already know fails here or on writing.
            Dim pairs As System.Collections.Generic.List(Of Pair(Of TKey, TValue)) = DirectCast(xmls.Deserialize(reader), System.Collections.Generic.List(Of Pair(Of TKey, TValue)))


            ' Now populate the incoming IDictionary instance
            ' with the Key/Value pairs from the Serialized
            ' List(Of Pair(Of TKey, TValue))
            For Each pair As Pair(Of TKey, TValue) In pairs
                ' The dictionary is not cleared first, so a key already present, or repeated in
                ' the XML, throws ArgumentException.
                dict.Add(pair.Key, pair.Value)
            Next pair

            ' Finally, "read past" the end of the current
            ' Dictionary object
            reader.Read()
        End Sub

        Private Shared ReadOnly Property ExtraTypes() As System.Type()
            Get
                Return {}
            End Get
        End Property

        ''' <summary>
        ''' A structure always has a parameterless constructor, and its public fields are what
        ''' XmlSerializer reads and writes.
        ''' </summary>
        Public Structure Pair(Of TKey, TValue)

            Public Key As TKey
            Public Value As TValue

            Public Sub New(ByVal pair As System.Collections.Generic.KeyValuePair(Of TKey, TValue))
                Key = pair.Key
                Value = pair.Value
            End Sub
        End Structure

    End Class
End Namespace
