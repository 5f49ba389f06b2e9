Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports DorraLor.En

Public Class FktBlob

#Region "Object <--/--> binary array"

    '''<summary>serialisiert ein Objekt und gibt das als binäre Blob als Byte()-Array zurück</summary>
    Public Shared Function ObjectToBlob(SerialisierbaresObject As Object, Pack As Boolean) As Byte()
        Using ms As New MemoryStream(0)
            Dim bf As New BinaryFormatter()
            bf.Serialize(ms, SerialisierbaresObject)
            ' ms.Length is a byte count, while a VB array declaration names the last index. A
            ' 120-byte stream therefore gives barr(119), which holds exactly 120 elements.
            Dim LastIndex As Integer = CInt(ms.Length - 1)
            Dim barr(LastIndex) As Byte
            ' Serialize leaves the stream position at the end. Without rewinding, Read would copy
            ' nothing into barr.
            ms.Position = 0
            ms.Read(barr, 0, barr.Length)
            ' Packed output is gzip data and must be read back with DePack set to True.
            If Pack Then barr = CompressByteArray(barr)
            Return barr
        End Using
    End Function

    '''<summary>deserialisiert ein Objekt aus einem Blob-Byte()-Array.
    ''' MUSS public sein um DeBlobbarece erzeugen zu können</summary>
    Public Shared Function ObjectFromBlob(Of T As New)(Blob() As Byte, DePack As Boolean, ModeError As ModeError) As T
        ' Passes GetType(T) so that ModeError.NewInstanz can build a default T. The New constraint
        ' ensures T has a parameterless constructor.
        Return CType(ObjectFromBlob(Blob, DePack, ModeError, GetType(T)), T)
    End Function
    Public Shared Function ObjectFromBlob(Blob() As Byte, DePack As Boolean, Optional ModeError As En.ModeError = ModeError.ThrowError, Optional TypeForNewInstanz As Type = Nothing) As Object
        Dim ex As Exception = Nothing
        ' A Nothing or zero-length blob is not deserialised but recorded as a failure, so
        ' ModeError alone decides what the caller gets.
        If Blob IsNot Nothing AndAlso Blob.Length > 0 Then
            Try
                If DePack Then Blob = DeCompressByteArray(Blob)
                Using ms As New MemoryStream(Blob)
                    Dim bf As New BinaryFormatter()
                    Return bf.Deserialize(ms)
                End Using
            Catch ex1 As Exception
                ex = ex1
            End Try
        Else
            ex = New Exception("Invalid Blob-Data")
        End If
        ' Reached only after a failed deserialisation or an empty blob. ThrowError and any
        ' unlisted mode rethrow the stored exception. NewInstanz relies on TypeForNewInstanz being
        ' supplied.
        Select Case ModeError
            Case En.ModeError.NewInstanz : Return Activator.CreateInstance(TypeForNewInstanz)
            Case En.ModeError.Nothing : Return Nothing
            Case Else : Throw ex
        End Select
    End Function

    '''<summary>erstellt einen Clone-Wert vom Typ Type durch das Abbild als Blob</summary>
    Public Shared Function CloneObj(ObjToClone As Object) As Object
        ' Builds a deep copy by round trip: serialise into memory, rewind, deserialise. The whole
        ' object graph has to be serialisable by BinaryFormatter.
        Using ms As New MemoryStream, bw As New BinaryWriter(ms)
            Dim bf As New BinaryFormatter
            bf.Serialize(bw.BaseStream, ObjToClone)
            ms.Position = 0
            Return bf.Deserialize(ms)
        End Using
    End Function
    '''<summary>erstellt einen Clone-Wert vom Typ T durch das Abbild als Blob</summary>
    Public Shared Function CloneObj(Of T)(ObjToClone As Object) As T
        ' DirectCast throws InvalidCastException if the clone is not a T.
        Return DirectCast(CloneObj(ObjToClone), T)
    End Function

#End Region
#Region "Object <-/-> Base64String"

    '''<summary>serialisiert ein Objekt und gibt den Blob als Text zurück</summary>
    Public Shared Function ObjectToBase64String(Obj As Object, Pack As Boolean) As String
        Dim BA() As Byte = ObjectToBlob(Obj, Pack)
        Return Convert.ToBase64String(BA)
    End Function
    '''<summary>deserialisiert ein Objekt aus einem Blob-Base64String</summary>
    Public Shared Function ObjectFromBase64String(Of T As New)(Base64String As String, DePack As Boolean, Optional ModeError As ModeError = ModeError.NewInstanz) As T
        ' Invalid Base64 text throws FormatException here, before ModeError is consulted. The
        ' default mode is NewInstanz, unlike the ThrowError default of ObjectFromBlob.
        Dim blobData() As Byte = Convert.FromBase64String(Base64String)
        Return ObjectFromBlob(Of T)(blobData, DePack, ModeError)
    End Function

#End Region
#Region "binary-Array komprimieren / dekomprimieren"

    Public Shared Function CompressByteArray(Blob() As Byte) As Byte()
        Using ms As New MemoryStream()
            ' leaveOpen True keeps ms usable after gz.Close. Close writes the final gzip block and
            ' footer, so ToArray must come after it or the data would be truncated.
            Dim gz As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Compress, True)
            gz.Write(Blob, 0, Blob.Length)
            gz.Close()
            Dim packed() As Byte = ms.ToArray()
            ms.Close()
            Return packed
        End Using
    End Function

    Public Shared Function DeCompressByteArray(Blob() As Byte) As Byte()
        Dim buffer() As Byte
        Using ms As New MemoryStream()

            ' Copies the input into a stream and rewinds it so the GZipStream reads from the first
            ' byte.
            ms.Write(Blob, 0, Blob.Length)
            ms.Position = 0

            Using gz As New IO.Compression.GZipStream(ms, IO.Compression.CompressionMode.Decompress)
                Dim offset As Integer = 0
                Dim totalNumRead As Integer = 0
                Do
                    ' Grows the buffer so 100 more bytes fit after offset, which always equals
                    ' totalNumRead.
                    ReDim Preserve buffer(totalNumRead + 100)
                    Dim numRead As Integer = gz.Read(buffer, offset, 100)
                    If numRead = 0 Then Exit Do
                    offset += numRead
                    totalNumRead += numRead
                Loop
                ' Trims the buffer to the bytes actually read. For 250 bytes, the reads return
                ' 100, 100, 50 and then 0, and the buffer ends with 250 elements. Empty output
                ' gives buffer(-1), a zero-length array.
                ReDim Preserve buffer(totalNumRead - 1)
                Return buffer
            End Using
        End Using
    End Function

#End Region
#Region "Text <-> Stream"

    Public Shared Function Text_To_Stream(Text As String) As MemoryStream
        Return Text_To_Stream(Text, Nothing)
    End Function
    Public Shared Function Text_To_Stream(Text As String, Encoding As Text.Encoding) As MemoryStream
        If Encoding Is Nothing Then Encoding = System.Text.Encoding.UTF8
        Dim MS2 As MemoryStream = Nothing
        Using ms As New MemoryStream()
            Using sw As New StreamWriter(ms, Encoding)
                ' WriteLine appends a line terminator to Text. With UTF8 the bytes also begin with
                ' the encoding preamble.
                sw.WriteLine(Text)
                sw.Flush()
                ' The copy is taken while ms is still open, because disposing the writer closes
                ' ms. The new stream starts at position 0.
                MS2 = New MemoryStream(ms.ToArray())
                sw.Close()
                ms.Close()
            End Using
        End Using
        Return MS2
    End Function
    Public Shared Function Stream_To_Text(MS As Stream) As String
        Return Stream_To_Text(MS, Nothing)
    End Function
    Public Shared Function Stream_To_Text(MS As Stream, Encoding As Text.Encoding) As String
        If Encoding Is Nothing Then Encoding = System.Text.Encoding.UTF8
        ' Rewinding means the whole content is read whatever the caller's position was, which
        ' requires a seekable stream. Disposing the reader also closes MS.
        MS.Position = 0
        Using sr As New StreamReader(MS, Encoding)
            Dim txt As String = sr.ReadToEnd()
            sr.Dispose()
            Return txt
        End Using
    End Function

#End Region
#Region "Save/Load-object form/to file"

    Public Shared Sub ObjectSaveToBinaryFile(Filename As String, serOb As Object, Pack As Boolean)
        Dim bx() As Byte
        bx = ObjectToBlob(serOb, Pack)
        IO.File.WriteAllBytes(Filename, bx)
    End Sub

    Public Shared Function ObjectLoadFromBinaryFile(Of T As New)(Filename As String, DePack As Boolean, ModeError As ModeError) As T
        Dim bx() As Byte = Nothing
        ' A missing file leaves bx as Nothing, which ObjectFromBlob treats like invalid data
        ' according to ModeError.
        If File.Exists(Filename) Then bx = File.ReadAllBytes(Filename)
        Return ObjectFromBlob(Of T)(bx, DePack, ModeError)
    End Function

#End Region

End Class
