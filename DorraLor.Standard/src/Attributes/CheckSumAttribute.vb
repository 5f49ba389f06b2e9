' Attribute for properties that carries a list of RegisterTypeEnum values, given singly, as
' several values, or left out.
Imports System
Imports DorraLor.En

Namespace Attributes
  <AttributeUsage(AttributeTargets.Property)> _
  Public Class CheckSumAttribute
    Inherits Attribute
    Property RegisterTypes As List(Of RegisterTypeEnum)
    Sub New(ParamArray RegisterTypes As RegisterTypeEnum())
      Me.RegisterTypes = New List(Of RegisterTypeEnum)(RegisterTypes)
    End Sub
    Sub New(RegisterTypes As IEnumerable(Of RegisterTypeEnum))
      Me.RegisterTypes = New List(Of RegisterTypeEnum)(RegisterTypes)
    End Sub
    Sub New(RegisterType As RegisterTypeEnum)
      MyClass.New({RegisterType})
    End Sub
    Sub New()
      ' With no arguments every enum value is listed; the cast works because Enum.GetValues
      ' returns an array typed as the enum.
      MyClass.New(DirectCast(System.Enum.GetValues(GetType(RegisterTypeEnum)), IEnumerable(Of RegisterTypeEnum)))
    End Sub
  End Class

End Namespace
