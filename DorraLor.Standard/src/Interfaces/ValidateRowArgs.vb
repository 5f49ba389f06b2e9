Imports System.Runtime.CompilerServices

Namespace Interfaces

  ''' <summary>
  ''' Argumente, die übergeben werden, wenn eine Row geprüft werden soll (Es können auch gleich fehler zurückgegduruckt werden.
  ''' </summary>
  Public Class ValidateRowArgs

    ''' <summary>
    ''' Row and List are fixed at construction. Handlers report problems through ErrorText and
    ''' ColumnErrors.
    ''' </summary>
    Public ReadOnly Property Row As Object
    Public ReadOnly Property List As IEnumerable

    ''' <summary>
    ''' Depends only on ErrorText. Nothing and "" both count as valid because VB's = treats Nothing
    ''' as empty. Entries in ColumnErrors alone do not make the row invalid.
    ''' </summary>
    Public ReadOnly Property Valid As Boolean
      Get
        Return Me.ErrorText = ""
      End Get
    End Property
    Public Property ErrorText As String

    Public Property ColumnErrors As New ColumnErrorList()

    Public Sub New(List As IEnumerable, Row As Object)
      Me._List = List
      Me._Row = Row
    End Sub

    ''' <summary>
    ''' Listes der Feldnamen mit der Fehlermeldung.
    ''' </summary>
    Public Class ColumnErrorList
      Inherits List(Of ColumnError)

      ''' <summary>
      ''' Fügt einen Fehler ein.
      ''' </summary>
      ''' <param name="Fieldname">Feldname</param>
      ''' <param name="ErrorText">Fehlerbeschreibung.</param>
      ''' <returns></returns>
      Public Overloads Function Add(Fieldname As String, ErrorText As String) As ColumnError
        ' Duplicate field names are kept. The added entry is returned so the caller can change it.
        Dim item As New ColumnError(Fieldname, ErrorText)
        MyBase.Add(item)
        Return item
      End Function
    End Class

    ''' <summary>
    ''' Ein Fehler mit Fieldname und ErrorText
    ''' </summary>
    Public Class ColumnError

      ''' <summary>
      ''' Feldname
      ''' </summary>
      ''' <returns></returns>
      Public Property Fieldname As String
      ''' <summary>
      ''' Fehlertext
      ''' </summary>
      ''' <returns></returns>
      Public Property ErrorText As String

      Public Sub New(Fieldname As String, ErrorText As String)
        Me.Fieldname = Fieldname
        Me.ErrorText = ErrorText
      End Sub

    End Class
  End Class

End Namespace
