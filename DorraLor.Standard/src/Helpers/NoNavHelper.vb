' Implements INavigation for the case of no data source. Each of its seven Boolean properties
' returns False, reporting no data source, no rows and no valid current row. They also report no
' permission to add, copy, edit or delete.
Imports DorraLor.Ado

Namespace Helpers

Public Class NoNavHelper : Implements DorraLor.Interfaces.INavigation

  ''' <summary>
  ''' Takes nothing and sets nothing; the class holds no fields, so every instance behaves the same.
  ''' </summary>
  Public Sub New()

  End Sub

  Public ReadOnly Property Caption As String Implements Interfaces.INavigation.Caption
    Get
      Throw New NotImplementedException
    End Get
  End Property

  ''' <summary>
  ''' Answers False together with the count and current-row properties below, so the three state
  ''' checks never disagree.
  ''' </summary>
  Public ReadOnly Property HasDataSource As Boolean Implements Interfaces.INavigation.HasDataSource
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property HasDataSourceCountGt0 As Boolean Implements Interfaces.INavigation.HasDataSourceCountGt0
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property HasValidCurrentRow As Boolean Implements Interfaces.INavigation.HasValidCurrentRow
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' The four Can... properties answer False regardless of anything, since there is no state to
  ''' base them on.
  ''' </summary>
  Public ReadOnly Property CanAddNewRow As Boolean Implements Interfaces.INavigation.CanAddNewRow
    Get
      Return False
    End Get
  End Property


  Public ReadOnly Property CanCopyCurrentRow As Boolean Implements Interfaces.INavigation.CanCopyCurrentRow
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property CanEditCurrentRow As Boolean Implements Interfaces.INavigation.CanEditCurrentRow
    Get
      Return False
    End Get
  End Property

  Public ReadOnly Property CanDeleteCurrentRow As Boolean Implements Interfaces.INavigation.CanDeleteCurrentRow
    Get
      Return False
    End Get
  End Property

  Public Sub AddNew() Implements Interfaces.INavigation.AddNew
    Throw New NotImplementedException
  End Sub

  Public Sub DeleteCurrentItem() Implements Interfaces.INavigation.DeleteCurrentItem
    Throw New NotImplementedException
  End Sub

  Public Event StatusChanged As EventHandler Implements Interfaces.INavigation.StatusChanged

  Public Sub DeleteAllItems() Implements Interfaces.INavigation.DeleteAllItems
    Throw New NotImplementedException
  End Sub
End Class

End Namespace
