Imports System.ComponentModel

Namespace Infos.Mail
  ''' <summary>
  ''' Vorlage für Mail-Adressen. Liste von Empfängeradressen und den Informationen als Betreff und Body.
  ''' </summary>
  <Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
  Public Class MailMessage

#Region "Properties"

#Region "Real"

    ''' <summary>
    ''' Liste von FileAttachment (interen Dateianhang)
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property FileAttachmentList As New List(Of FileAttachment)

    ''' <summary>
    ''' Liste von BlobAttachement (Internen Dateianhang)
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property BlobAttachmentList As New List(Of BlobAttachment)

    ''' <summary>
    ''' Liste der Empfänger.
    ''' </summary>
    ''' <returns></returns>
    Public Property ToAdressList As New List(Of String)

    ''' <summary>
    ''' Liste der Empfänger (Kopie)
    ''' </summary>
    ''' <returns></returns>
    Public Property ToAdressListCopy As New List(Of String)

    ''' <summary>
    ''' Betreff der Mail.
    ''' </summary>
    ''' <returns></returns>
    Public Property Subject As String
    ''' <summary>
    ''' Body der Mail.
    ''' </summary>
    ''' <returns></returns>
    Public Property Body As String

    ''' <summary>
    ''' Body der Mail ist in Html geschrieben.
    ''' </summary>
    ''' <returns></returns>
    Public Property IsBodyHtml As Boolean = True

#End Region

#End Region

#Region "public functions"

    ''' <summary>
    ''' Fügt als File Attachment (Dateianhang) die angebene Datei 
    ''' als Datei-Name die über den Namen zu finden ist hinzu.
    ''' </summary>
    ''' <param name="Filename">Name der Datei für den Attachment</param>
    ''' <param name="MediaTypeFullName">Der Media-Type (z.B. "text/plain").</param>
    ''' <returns>Ein FileAttachment Objekt</returns>
    Public Function AddFileAttachment(Filename As String, MediaTypeFullName As String) As FileAttachment
      ' Only the path and media type are stored; the file is neither opened nor checked here. The
      ' same path can be added twice and both entries are kept. The returned item is the one held
      ' in the list, so changes to it change the message.
      Dim item As New FileAttachment(Filename, MediaTypeFullName)
      Me.FileAttachmentList.Add(item)
      Return item
    End Function

    ''' <summary>
    ''' Fügt als Blob Attachment (Dateianhang) 
    ''' als Name des Attachments mit den übergebenen Blob.
    ''' </summary>
    ''' <param name="Name">Name für die Blob-Datei des Attachment. Ist nur dien Name, keine Datei.</param>
    ''' <param name="Blob">Inhalt des Attchments</param>
    ''' <param name="MediaTypeFullName">Der Media-Type (z.B. "text/plain").</param>
    ''' <returns>Ein BlobAttachment Objekt</returns>
    Public Function AddBlobAttachment(Name As String, Blob As Byte(), MediaTypeFullName As String) As BlobAttachment
      ' The array reference is stored as given, not copied, so later changes to its bytes change
      ' the attachment. Name is only the attachment name.
      Dim item As New BlobAttachment(Name, Blob, MediaTypeFullName)
      Me.BlobAttachmentList.Add(item)
      Return item
    End Function

    ''' <summary>
    ''' Always empty, so wherever a message is shown as text it appears blank.
    ''' </summary>
    Public Overrides Function ToString() As String
      Return ""
    End Function

#End Region

  End Class

End Namespace
