' Common base for model objects. Its constructor writes DefaultValue attribute values into
' writable properties, and it makes deep copies through FktObjects.CloneDeep.
Imports System.ComponentModel
Imports IOptiObjects
Imports RensaBex.Helpers

Namespace Base

    <TypeConverter(GetType(ExpandableObjectConverter)), Serializable()>
    Public Class ObjectBase
        Inherits RensaBex.Helpers.PropertyChangedBase
        Implements IOptiObjects.IBaseObject
        Public Sub New()
            MyBase.SetDefaultValuesToProperties()
        End Sub

        Public Function CloneDeep() As Object Implements IOptiObjects.IBaseObject.CloneDeep
            Return FktObjects.CloneDeep(Me)
        End Function
        Public Function CloneDeepOfT(Of T)() As T
            ' The clone is converted to T at run time, so this throws if it is not a T.
            Return CloneDeep()
        End Function
    End Class

End Namespace
