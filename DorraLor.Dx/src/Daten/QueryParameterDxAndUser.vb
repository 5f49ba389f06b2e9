' Pairs a DevExpress QueryParameter with the user-facing DatabaseQuery.Parameter that describes
' it. Caption and Description are read from the user parameter, while Value is read and written
' directly on the query parameter. The list class adds an Add overload that builds each pair from
' its two parts.
Imports DevExpress.DataAccess.Sql

Namespace Daten
''' <summary>
''' verknüpft einen DxQueryParameter mit einem UserParameter
''' </summary>
Public Class QueryParameterDxAndUserList
  Inherits List(Of QueryParameterDxAndUser)

  Public Overloads Sub Add(ByVal QueryParameter As QueryParameter, ByVal UserParameter As DatabaseQuery.Parameter)
    MyBase.Add(New QueryParameterDxAndUser(QueryParameter, UserParameter))
  End Sub

End Class

''' <summary>
''' verknüpft einen DxQueryParameter mit einem UserParameter
''' </summary>
Public Class QueryParameterDxAndUser

  Public Sub New(ByVal QueryParameter As QueryParameter, ByVal UserParameter As DatabaseQuery.Parameter)
    Me.QueryParameter = QueryParameter
    Me.UserParameter = UserParameter
  End Sub

  Public QueryParameter As QueryParameter
  Public UserParameter As DatabaseQuery.Parameter

  ''' <summary>
  ''' Nothing is copied: Caption and Description are read from UserParameter on every call, so they
  ''' follow later changes to it. They fail if UserParameter is Nothing.
  ''' </summary>
  Public ReadOnly Property Caption() As String
    Get
      Return UserParameter.Caption
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return UserParameter.Description
    End Get
  End Property

  ''' <summary>
  ''' No value is stored here. Setting Value writes straight into QueryParameter.Value, which is
  ''' what the query will use.
  ''' </summary>
  Public Property Value() As Object
    Get
      Return QueryParameter.Value
    End Get
    Set(ByVal value As Object)
      QueryParameter.Value = value
    End Set
  End Property

End Class
End Namespace
