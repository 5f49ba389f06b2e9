Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Base of the drawing settings classes: SetValue stores a value and raises PropertyChanged; Clone
''' is a serializing copy. The event fields are not serialized.
''' A new instance starts with the values its DefaultValue attributes name; the derived classes'
''' own initialisers and constructors run afterwards and win.
''' </summary>
<Serializable>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class PropertyChangedBaseDraw
    Inherits DorraLor.Helpers.PropertyChangedBase

    Public Sub New()
        DorraLor.FktClasses.SetAllDefaultValuesLautAttribut(Me, BindingFlags.Instance Or BindingFlags.Public)
    End Sub
End Class
