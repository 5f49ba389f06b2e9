' Collects plain name/value pairs and converts them to a ParameterDBLst, inferring each
' parameter's type from its current value.
Imports DorraLor.Ado
Imports DorraLor.Extensions


Namespace Helpers


<Serializable()>
Public Class NameValueLst : Inherits List(Of NameValue)
  Public Sub New()
  End Sub

  Public Overloads Function Add(Name As String, Value As Object) As NameValue
    Dim v As New NameValue(Name, Value)
    MyBase.Add(v)
    Return v
  End Function

  Public Function Add_OB(Name As String, Value As Object) As NameValue
    Return Add(Name, Value)
  End Function

  Public Function ToParametersDB() As DorraLor.Ado.ParameterDBLst
    Dim l As New DorraLor.Ado.ParameterDBLst
    For Each v As NameValue In Me
      Dim t As Type
      ' A value that is Nothing or DBNull has no usable runtime type, so it is passed on as
      ' Object.
      If ExtensionsObject.IsDbNullOrNothing(v.Value) Then t = GetType(Object) Else t = v.Value.GetType
      l.Add_OB(v.Name, v.Value, t)
    Next
    Return l
  End Function

  Public Shadows Function GetNames() As String()
    ' For an empty list this declares a(-1), a zero-length array, so the result is an empty array
    ' rather than Nothing.
    Dim a(Me.Count - 1) As String
    Dim i As Integer = -1
    For Each v As NameValue In Me
      i += 1
      a(i) = v.Name
    Next
    Return a
  End Function

  Public Shadows Function GetValues() As Object()
    Dim a(Me.Count - 1) As Object
    Dim i As Integer = -1
    For Each v As NameValue In Me
      i += 1
      a(i) = v.Value
    Next
    Return a
  End Function


End Class

End Namespace
