' Returns the first ResultColumn in the list whose Name equals the given text, or Nothing when no
' column matches.
Imports DevExpress.DataAccess.Native.Sql

Namespace Extensions
Public Module ExtensionsResultColumn

    <Runtime.CompilerServices.Extension()>
    Public Function ItemByName(ResultColumnLst As List(Of ResultColumn), Name As String) As ResultColumn

        For Each ResCol As ResultColumn In ResultColumnLst
            If ResCol.Name = Name Then
                Return ResCol
            End If
        Next
        Return Nothing

    End Function
End Module
End Namespace
