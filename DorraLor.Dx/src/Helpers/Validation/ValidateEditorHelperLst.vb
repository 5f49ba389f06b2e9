' Collects ValidateEditorHelper instances for editors bound to one data object and releases them
' together. One factory takes editor and data-member pairs. The other takes editors and uses each
' editor's Name as the data member. Editors for which FromEdit returns Nothing are left out, so
' the list may be shorter than the input, or empty. Disposing the list calls DoDispose on each
' helper and then empties the list.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.XtraEditors
Imports DorraLor.Extensions

Namespace Helpers.Validation
    Public Class ValidateEditorHelperLst
        Inherits List(Of ValidateEditorHelper)
        Implements IDisposable

#Region "Construktor"

        Public Shared Function FromBoundedEditors(DataSource As Object, BoundedBaseEdits As IEnumerable(Of Dx.Helpers.BindBaseEditsToGridViewHelper.BaseEdit_DataMember)) As ValidateEditorHelperLst
            Dim Res As New ValidateEditorHelperLst
            ' With a Nothing DataSource every FromEdit call returns Nothing, so the result is an
            ' empty list.
            For Each BaseEditToDataMember In BoundedBaseEdits
                Dim Helper = ValidateEditorHelper.FromEdit(DataSource, BaseEditToDataMember.BaseEdit, BaseEditToDataMember.DataMember)
                If Helper IsNot Nothing Then
                    Res.Add(Helper)
                End If
            Next
            Return Res
        End Function
        Public Shared Function FromList(DataSource As Object, BaseEdits As IEnumerable(Of BaseEdit)) As ValidateEditorHelperLst
            Dim Res As New ValidateEditorHelperLst
            For Each BaseEdit In BaseEdits
                ' The editor's Name must match the property name exactly, or no helper is created
                ' for it.
                Dim Helper = ValidateEditorHelper.FromEdit(DataSource, BaseEdit, BaseEdit.Name)
                If Helper IsNot Nothing Then
                    Res.Add(Helper)
                End If
            Next
            Return Res
        End Function

#End Region ' Construktor

#Region "IDisposable Support"
        Private disposedValue As Boolean

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    For Each Item As ValidateEditorHelper In Me
                        ' DoDispose(True) is called on each helper before the list is cleared.
                        Item.DoDispose(True)
                    Next
                    ' After clearing, the list no longer holds any of the disposed helpers.
                    Me.Clear()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(disposing As Boolean) Bereinigungscode ein.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

#End Region ' IDisposable Support

    End Class
End Namespace
