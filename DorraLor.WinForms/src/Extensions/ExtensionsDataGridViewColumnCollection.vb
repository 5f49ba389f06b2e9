' Finds the first column whose DataPropertyName equals the given name, or returns Nothing when no
' column matches.
Imports System.Runtime.CompilerServices

Namespace Extensions
    Public Module ExtensionsDataGridViewColumnCollection

        <Extension>
        Public Function ColumnByFieldName(Value As DataGridViewColumnCollection, DataPropertyName As String) As DataGridViewColumn

            For Each C As DataGridViewColumn In Value
                ' When several columns share the name, the earliest in collection order is
                ' returned.
                If C.DataPropertyName = DataPropertyName Then
                    Return C
                End If
            Next

            Return Nothing
        End Function

    End Module
End Namespace
