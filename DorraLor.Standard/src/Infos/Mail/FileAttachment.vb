Imports System.ComponentModel

Namespace Infos.Mail

  ''' <summary>
  ''' Klasse, die das Informationen zu einen Dateianagang enthält.
  ''' </summary>
  <Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
  Public Class FileAttachment

#Region "Properties"

#Region "REAL"

    ''' <summary>
    ''' Der Pfadname für die Datei
    ''' </summary>
    ''' <returns></returns>
    Public Property Filename As String
    ''' <summary>
    ''' Der Media-Type (z.B. text/plain)
    ''' </summary>
    ''' <returns></returns>
    Public Property MediaTypeFullName As String

#End Region
#Region "Unreal"

    ''' <summary>
    ''' Not serialized; after loading it is rebuilt from MediaTypeFullName on first access.
    ''' </summary>
    <NonSerialized> Private _TypeDetails As TypeDetail
    <Xml.Serialization.XmlIgnoreAttribute>
    Public ReadOnly Property TypeDetails As TypeDetail
      Get
        ' Split once and cached, so later changes to MediaTypeFullName do not update it.
        ' "application/pdf" gives "application" and "pdf"; without a "/" the subtype stays
        ' Nothing. MediaTypeFullName must not be Nothing.
        If _TypeDetails Is Nothing Then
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

#End Region

#End Region

#Region "New"

    ''' <summary>
    ''' Erzzeugt einen neuen FileAttachment
    ''' </summary>
    ''' <param name="Filename">Pfadname für die Datei.</param>
    Public Sub New(Filename As String)
      Me.Filename = Filename
      ' Without an explicit type the file is treated as text/plain.
      Me.MediaTypeFullName = "text/plain"
    End Sub

    ''' <summary>
    ''' Erzzeugt einen neuen FileAttachment
    ''' </summary>
    ''' <param name="Filename">Pfadname für die Datei.</param>
    ''' <param name="MediaTypeFullName">Der Media-Type (z.B. "text/plain").</param>
    Public Sub New(Filename As String, MediaTypeFullName As String)
      Me.Filename = Filename
      Me.MediaTypeFullName = MediaTypeFullName
    End Sub

#End Region

#Region "ToString"

    ''' <summary>
    ''' Ausgabe als Text.
    ''' </summary>
    ''' <returns>Text</returns>
    Public Overrides Function ToString() As String
      Return String.Format("{0}, {1}", Filename, Me.MediaTypeFullName)
    End Function

#End Region

    ''' <summary>
    ''' Same shape as BlobAttachment.TypeDetail, but a separate type; the two cannot be assigned to
    ''' each other.
    ''' </summary>
    Public Class TypeDetail
      Public Property MediaTypeName As String
      Public Property MediaSubTypeName As String
    End Class

  End Class

End Namespace
