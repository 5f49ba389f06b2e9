' Describes aggregate computations over named fields. AggregatValueLst collects AggregatValue
' entries, and each entry holds a field, an aggregate function, a fallback value for database null
' and a Result field for the caller to fill.
Imports DorraLor.En

Namespace Helpers

   Public Class AggregatValueLst
      Inherits List(Of AggregatValue)

      ''' <summary>
      ''' Returns the new entry so the caller can keep it and read its Result later.
      ''' </summary>
      Public Function AddValue(FieldName As String, AggregatFunction As Aggregat, Optional Standard_Fuer_dbNull As Double = 0) As AggregatValue
         Dim AV As New AggregatValue(FieldName, AggregatFunction, Standard_Fuer_dbNull)
         Me.Add(AV)
         Return AV
      End Function

   End Class

   Public Class AggregatValue

      Public Property FieldName As String

      Public ReadOnly Property AliasName As String
         Get
            ' Builds the alias from the enum member's name, an underscore and the field name.
            Return $"{Me.AggregatFunction.ToString}_{Me.FieldName}"
         End Get
      End Property

      Public Property AggregatFunction As Aggregat

      Public Property StandardForDbNull As Double

      Public Result As Double

      Public Sub New(FieldName As String, AggregatFunction As Aggregat, Optional Standard_Fuer_dbNull As Double = 0)
         Me.FieldName = FieldName
         Me.AggregatFunction = AggregatFunction
         Me.StandardForDbNull = Standard_Fuer_dbNull
      End Sub

   End Class

End Namespace
