' Forwards EndEdit and CancelEdit to an IEditableObject. A Nothing target throws when the method
' is called.
#Region " Imports "

Imports System.ComponentModel

#End Region 'Imports

Namespace Extensions

    Public Module ExtensionsIEditableObject

#Region " DoEndEdit , DoCancelEdit "

        <System.Runtime.CompilerServices.Extension()> _
        Sub DoEndEdit(obj As IEditableObject)
            obj.EndEdit()
        End Sub

        <System.Runtime.CompilerServices.Extension()> _
        Sub DoCancelEdit(obj As IEditableObject)
            obj.CancelEdit()
        End Sub

#End Region 'DoEndEdit , DoCancelEdit

    End Module

End Namespace
