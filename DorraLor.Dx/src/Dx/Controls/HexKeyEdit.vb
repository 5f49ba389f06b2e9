' Memo-style editor bound to RepositoryItemHexKeyEdit, registered in the shared constructor.
' Properties is shadowed to return that typed item, and Enter triggers validation.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports DorraLor.Standard

Namespace Dx.Controls
    <ToolboxItem(True)>
    Public Class HexKeyEdit
        Inherits MemoExEdit
        Shared Sub New()
            Repository.RepositoryItemHexKeyEdit.RegisterHexKeyEdit()
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As Repository.RepositoryItemHexKeyEdit
            Get
                ' Returns Nothing if the underlying item is not a RepositoryItemHexKeyEdit.
                Return TryCast(MyBase.Properties, Repository.RepositoryItemHexKeyEdit)
            End Get
        End Property

        Public Overrides ReadOnly Property EditorTypeName As String
            Get
                ' Must match the name used at registration.
                Return "HexKeyEdit"
            End Get
        End Property
        ' = Vorbedingungen Prüfen =============================================
        ' =====================================================================
        Private Sub HexKeyEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            ' Validation runs on Enter without waiting for focus to leave.
            If e.KeyCode = Keys.Enter Then
                DoValidate()
            End If
        End Sub
    End Class
End Namespace
