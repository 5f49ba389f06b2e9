' Dictionary from ButtonEdit to COpenSaveInfo whose default property returns the whole key/value
' pair for an editor, so that infos(edit) yields the pair rather than the value.
Imports System.Collections.Generic
Imports DevExpress.XtraEditors

Namespace Dx.Components.Helpers
Public Class COpenSaveInfos
    Inherits Dictionary(Of ButtonEdit, COpenSaveInfo)

    Default Public Shadows ReadOnly Property ItemByComponent(ByVal Component As ButtonEdit) As KeyValuePair(Of ButtonEdit, COpenSaveInfo)
        Get
            ' This is a linear scan that compares by reference with Is, not a hashed lookup.
            For Each it As KeyValuePair(Of ButtonEdit, COpenSaveInfo) In Me
                If it.Key Is Component Then Return it
            Next
            ' With no match, the default KeyValuePair is returned, so both Key and Value are
            ' Nothing.
            Return Nothing
        End Get
    End Property
End Class
End Namespace
