Imports System.Runtime.CompilerServices

Namespace Interfaces

  ''' <summary>
  ''' Arguments, die übergeben werden, wenn eine List sich geändert hat.
  ''' </summary>
  Public Class RowChangedEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Neues Element der Liste
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property NewRow As Object

    ''' <summary>
    ''' NewRow is not checked and may be Nothing.
    ''' </summary>
    Public Sub New(NewRow As Object)
      Me.NewRow = NewRow
    End Sub

  End Class

End Namespace
