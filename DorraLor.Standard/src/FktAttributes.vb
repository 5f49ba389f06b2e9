Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.Reflection
Imports DorraLor.Extensions
Public Class FktAttributes
  ''' <summary>
  ''' Returns Std when obj is Nothing or the property has no DescriptionAttribute.
  ''' </summary>
  Public Shared Function GetPropertyDescription(obj As Object, PropertyName As String, Optional Std As String = "") As String
    Dim Result = Std
    If (obj Is Nothing) = False Then
      Dim P = obj.GetType.GetProperty(PropertyName)
      Dim Att As DescriptionAttribute = (P.GetFirstAttribute(Of DescriptionAttribute)())
      If Att IsNot Nothing Then Result = Att.Description
    End If
    Return Result
  End Function
#Region "InstanceDescriptor"
  ''' <summary>
  ''' Only public constructors are searched. The first one carrying Tattribute is returned, and
  ''' Nothing is returned if none does.
  ''' </summary>
  Public Shared Function Hole_Constructor_MitAttribute(Of Tattribute As Attribute)(ByVal TypeObject As Type) As ConstructorInfo
    Dim constructors() = TypeObject.GetConstructors
    Dim dasAttribute As Type = GetType(Tattribute)
    For Each cons In constructors
      Dim InstanceDescribations = cons.GetCustomAttributes(dasAttribute, True)
      If InstanceDescribations.Length > 0 Then Return cons
    Next
    Return Nothing
  End Function
  Public Shared Function Hole_InstanceDescriptor_Fuer_Vorh_OB(ByVal constructorInfo As ConstructorInfo, ByVal Instanz As Object) As InstanceDescriptor
    Dim cls As Type = Instanz.GetType
    Dim parameters = constructorInfo.GetParameters
    Dim arguments(parameters.Length - 1) As Object
    ' Each constructor parameter is filled from the public property with the same name, matched
    ' case-sensitively, and stored at the parameter's Position. For example, a constructor
    ' New(Name, Size) receives Instanz.Name and Instanz.Size. A parameter without a matching
    ' readable property leaves asProp as Nothing, and GetValue then fails.
    For i As Integer = 0 To parameters.Length - 1
      Dim cp = parameters(i)
      Dim asProp = cls.GetProperty(cp.Name)
      arguments(cp.Position) = asProp.GetValue(Instanz, Nothing)
    Next
    Return New InstanceDescriptor(constructorInfo, arguments)
  End Function

#End Region
#Region "ObjectProperty lesen und setzen"
  ''' <summary>
  ''' Every key must be a String that names a writable public property. Values are assigned as they
  ''' are, without conversion, so their types must already fit.
  ''' </summary>
  Public Shared Sub PropertyValues_To_OB(propertyValues As IDictionary, ByVal Instanz As Object)
    Dim cls As Type = Instanz.GetType
    For Each eigenschaftenName As String In propertyValues.Keys
      Dim asProp = cls.GetProperty(eigenschaftenName)
      asProp.SetValue(Instanz, propertyValues(eigenschaftenName), Nothing)
    Next
  End Sub

#End Region
End Class
