' Adds one IStatistics to another property by property through reflection, with the property list
' read once and cached.
Imports System.Runtime.CompilerServices
Imports System.Reflection

Public Module ExtensionsIStatistics

    Private _Pis As PropertyInfo()
    Private ReadOnly Property Pis As PropertyInfo()
        Get
            If _Pis Is Nothing Then _Pis = GetType(IStatistics).GetProperties()
            Return _Pis
        End Get
    End Property

    <Extension> Public Sub AddStatistics(Value As IStatistics, ValueToAdd As IStatistics)
        For Each Pi As PropertyInfo In Pis
            Dim ValueDouble As Double = CDbl(Pi.GetValue(Value))
            Dim ValueToAddDouble As Double = CDbl(Pi.GetValue(ValueToAdd))
            Dim AddValDbl As Double = ValueDouble + ValueToAddDouble
            ' ChangeType converts the sum back to the property's own type, so Integer properties
            ' also work, e.g. 3 + 4 becomes 7.
            Dim ObjConverted As Object = System.Convert.ChangeType(AddValDbl, Pi.PropertyType)
            Pi.SetValue(Value, ObjConverted)
        Next
    End Sub

End Module
