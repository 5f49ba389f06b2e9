' Adds every element of a non-generic sequence to a DevExpress combo box item collection, one Add
' call per element, in enumeration order.
Imports DevExpress.XtraEditors.Controls
Imports System.Runtime.CompilerServices

Namespace Extensions
Public Module ExtensionsComboBoxItemCollection


    <Extension()>
    Public Sub AddItems(ByVal Value As ComboBoxItemCollection, ByVal NewItems As IEnumerable)
        For Each NewIt In NewItems
            Value.Add(NewIt)
        Next
    End Sub

End Module
End Namespace
