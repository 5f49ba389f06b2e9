Imports System

Namespace Attributes

  ''' <summary>
  ''' Mit diesem Attribute wird bestimmt, ob eine Eigenschaft von Caller.Assign() geändert werden darf.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property)> _
  Public Class CanAssign
    Inherits Attribute


  End Class

  ''' <summary>
  ''' Mit diesem Attribute wird bestimmt, ob ein Feld einen Standardwert zugewiesen bekommen soll.
  ''' Gilt sowohl für DB-Tabellenfelder als auch für andere Daten.
  ''' </summary>
  <AttributeUsage(AttributeTargets.All)> _
  Public Class CanSetDefaultValue
    Inherits Attribute


  End Class

  ''' <summary>
  ''' Mit diesem Attribute wird bestimmt, ob eine Eigenschaft von Caller.IsSmaller oder IsBigger aysgeführt werden kann.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property)> _
  Public Class CanSortAttribute
    Inherits Attribute


  End Class

End Namespace
