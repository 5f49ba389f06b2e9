' Turns objects into XML with XmlSerializer and back, as strings or as files. Loading goes file to
' text (empty if the file is missing) to ObjectFromXmlString, where ModeError decides whether a
' failure gives a new instance, Nothing or the rethrown exception. Saving runs the other way
' through ObjectToXmlString. Both file methods use GlobalSettings.EncodingStandard when no
' encoding is passed.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Xml.Serialization

Public Class FktXml

    ''' <summary>
    ''' Object zu XML-String
    ''' http://www.codeproject.com/KB/record/Csv_Csl/PropertyList.aspx
    ''' </summary>
    ''' <param name="serOb"></param>
    ''' <returns></returns>
    Public Shared Function ObjectToXmlString(serOb As Object) As String

        If serOb Is Nothing Then Return ""

        ' The serializer is built for the runtime type, so a derived object is written as its own
        ' type rather than the declared one.
        Dim xs As XmlSerializer = New XmlSerializer(serOb.GetType())
        Using sw As StringWriter = New StringWriter()
            xs.Serialize(sw, serOb)
            Return sw.ToString()
        End Using

    End Function

    ''' <summary>
    '''     XML-String zu Objekt
    '''     http://www.codeproject.com/KB/record/Csv_Csl/PropertyList.aspx
    ''' </summary>
    ''' <param name="XmlString"></param>
    ''' <returns></returns>
    Public Shared Function ObjectFromXmlString(Of T As New)(XmlString As String, ModeError As En.ModeError, ExtraTypes As Type()) As T
        Return CType(ObjectFromXmlString(XmlString, GetType(T), ModeError, ExtraTypes), T)
    End Function

    Public Shared Function ObjectFromXmlString(XmlString As String, objType As Type, ModeError As En.ModeError, ExtraTypes As Type()) As Object
        Try
            ' Nothing becomes an empty array, so the XmlSerializer constructor that takes extra
            ' types always receives an array.
            If ExtraTypes Is Nothing Then ExtraTypes = {}

            Dim xs As XmlSerializer = New XmlSerializer(objType, ExtraTypes)
            Using sr As StringReader = New StringReader(XmlString)
                Return xs.Deserialize(sr)
            End Using
        Catch ex As Exception

            ' Every exception, including empty or malformed XML, ends up here. NewInstanz needs a
            ' public parameterless constructor on objType, and the bare Throw keeps the original
            ' stack trace.
            Select Case ModeError
                Case En.ModeError.NewInstanz
                    Return Activator.CreateInstance(objType)
                Case En.ModeError.Nothing
                    Return Nothing
                Case Else
                    Throw
            End Select

        End Try

    End Function

    Public Shared Sub ObjectSaveToXmlFile(Filename As String, serOb As Object, Optional Encoding As Encoding = Nothing)
        Dim x As String = FktXml.ObjectToXmlString(serOb)
        If Encoding Is Nothing Then Encoding = GlobalSettings.EncodingStandard
        File.WriteAllText(Filename, x, Encoding)
    End Sub

    Public Shared Function ObjectLoadFromXmlFile(Of T As New)(Filename As String, ModeError As En.ModeError, Optional ExtraTypes As Type() = Nothing, Optional Encoding As Encoding = Nothing) As T
        Return DirectCast(ObjectLoadFromXmlFile(Filename, GetType(T), ModeError, ExtraTypes, Encoding), T)
    End Function

    Public Shared Function ObjectLoadFromXmlFile(Filename As String, objType As Type, ModeError As En.ModeError, Optional ExtraTypes As Type() = Nothing, Optional Encoding As Encoding = Nothing) As Object

        If Encoding Is Nothing Then Encoding = GlobalSettings.EncodingStandard

        Dim x As String = ""
        ' A missing file leaves the text empty, which XmlSerializer cannot parse, so ModeError
        ' decides the result. A file saved from Nothing is empty too and ends the same way.
        If File.Exists(Filename) Then x = FktFiles.ReadTextFromFile(Filename, Encoding)

        Return FktXml.ObjectFromXmlString(x, objType, ModeError, ExtraTypes)

    End Function


End Class
