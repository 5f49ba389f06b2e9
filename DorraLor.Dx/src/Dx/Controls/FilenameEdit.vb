' Button editor tied to RepositoryItemFilenameEdit, whose registration runs from the shared
' constructor before the first instance is built. Properties is shadowed to hand out that typed
' repository item, and pressing Enter in the editor triggers validation.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Paint
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Registrator
Imports DevExpress.XtraEditors.Controls

Namespace Dx.Controls
    <ToolboxItem(True)>
    Public Class FilenameEdit
        Inherits DevExpress.XtraEditors.ButtonEdit

        Shared Sub New()
            ' Registering before any instance exists lets the editor resolve its repository item
            ' type by the name returned from EditorTypeName.
            Repository.RepositoryItemFilenameEdit.RegisterFilenameEdit()
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        ' = Eigenschaften =====================================================
        ' =====================================================================
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As Repository.RepositoryItemFilenameEdit
            Get
                ' TryCast yields Nothing instead of throwing if the underlying item is of some
                ' other type.
                Return TryCast(MyBase.Properties, Repository.RepositoryItemFilenameEdit)
            End Get
        End Property

        Public Overrides ReadOnly Property EditorTypeName() As String
            Get
                ' Must match the name used when the editor was registered.
                Return "FilenameEdit"
            End Get
        End Property

        ' = Vorbedingungen Prüfen =============================================
        ' =====================================================================
        Private Sub FilenameEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
            ' Enter calls DoValidate directly, so the value is checked without focus having to
            ' leave the editor.
            If e.KeyCode = Keys.Enter Then
                DoValidate()
            End If
        End Sub

        Private Class PWDTextBoxMaskBox
            Inherits TextBoxMaskBox
            Public Sub New(ByVal ownerEdit As DevExpress.XtraEditors.TextEdit)
                MyBase.New(ownerEdit)
            End Sub
        End Class

    End Class
End Namespace
