' Holds an attachment kept in memory: its bytes, a file name and a media type string such as
' "text/plain". MailMessage.AddBlobAttachment creates these. TypeDetails splits the media type on
' first access and caches the result, which neither binary nor XML serialization stores.
Imports System.ComponentModel

Namespace Infos.Mail

  <Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
  Public Class BlobAttachment
    Public Property Blob As Byte()
    Public Property MediaTypeFullName As String
    Public Property Filename As String

    <NonSerialized> Private _TypeDetails As TypeDetail
    <Xml.Serialization.XmlIgnoreAttribute>
    Public ReadOnly Property TypeDetails As TypeDetail
      Get
        If _TypeDetails Is Nothing Then
          ' Splitting "image/png" yields image and png; without a slash only MediaTypeName is set.
          ' Later changes to MediaTypeFullName do not refresh the cached parts.
          Dim d = Me.MediaTypeFullName.Split("/"c)
          _TypeDetails = New TypeDetail
          _TypeDetails.MediaTypeName = d(0)
          If d.Count > 1 Then
            _TypeDetails.MediaSubTypeName = d(1)
          End If
        End If
        Return _TypeDetails
      End Get
    End Property

    Public Sub New(Filename As String, Blob As Byte(), MediaTypeFullName As String)
      Me.Filename = Filename
      Me.Blob = Blob
      Me.MediaTypeFullName = MediaTypeFullName
    End Sub

    Public Overrides Function ToString() As String
      Return String.Format("{0}", MediaTypeFullName)
    End Function

    Public Class TypeDetail
      Public Property MediaTypeName As String
      Public Property MediaSubTypeName As String
    End Class
  End Class
End Namespace
