Imports System.Runtime.CompilerServices

Namespace Interfaces

  ''' <summary>
  ''' Argument, das übergeben wird für nach dem Ändern einer Property.
  ''' </summary>
  Public Class ChangedInternEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Name der geänderten Property.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property PropertyName As String

    ''' <summary>
    ''' PropertyName is ReadOnly, so its backing field is written directly; the name cannot change
    ''' after construction.
    ''' </summary>
    Public Sub New(PropertyName As String)
      Me._PropertyName = PropertyName
    End Sub

  End Class
End Namespace
