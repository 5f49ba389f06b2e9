' Lookup attribute whose data source comes from subscribers to NeedDataSource, with a Key string;
' ShowInLookUpAttribute is a separate marker with no data.
Imports System.Collections

Namespace Attributes
<AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)> Public Class RepositoryItemLookUpInstanzEvent
    Inherits RepositoryItemLookUpAttribute

    Public Event NeedDataSource As EventHandler(Of NeedDataSourceEventArgs)
    Public Property Key As String

    Public Class NeedDataSourceEventArgs : Inherits EventArgs
        Public Property DataSource As ICollection
    End Class

    Public Sub New(Key As String)
        Me.Key = Key
    End Sub
    Public Overrides Function GetDataSource() As ICollection
        ' A fresh args object is made for each call; with no handler the result is Nothing, and
        ' with several handlers the last assignment wins.
        Dim e As New NeedDataSourceEventArgs
        RaiseEvent NeedDataSource(Me, e)
        Return e.DataSource
    End Function


End Class

<AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)> Public Class ShowInLookUpAttribute
    Inherits Attribute
End Class
End Namespace
