' Declares the ButtonEdit control that uses RepositoryItemSmtpServerEdit as its settings. Its
' shared constructor registers the editor, Properties returns the typed item (Nothing for another
' item type), and Enter triggers DoValidate.
Namespace Dx.Controls

<System.ComponentModel.ToolboxItem(True)> _
Public Class SmtpServerEdit
  Inherits DevExpress.XtraEditors.ButtonEdit


  Shared Sub New()
    Repository.RepositoryItemSmtpServerEdit.RegisterSmtpServerEdit()
  End Sub


  Public Sub New()
    MyBase.New()
  End Sub


  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public Shadows ReadOnly Property Properties() As Repository.RepositoryItemSmtpServerEdit
    Get
      Return TryCast(MyBase.Properties, Repository.RepositoryItemSmtpServerEdit)
    End Get
  End Property


  Public Overrides ReadOnly Property EditorTypeName() As String
    Get
      ' Must stay equal to RepositoryItemSmtpServerEdit.CustomEditName so the registered editor
      ' and item pair up.
      Return "SmtpServerEdit"
    End Get
  End Property


  Private Sub SmtpServerEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    If e.KeyCode = Keys.Enter Then DoValidate()
  End Sub


  Private Class PWDTextBoxMaskBox
    Inherits DevExpress.XtraEditors.TextBoxMaskBox

    Public Sub New(ByVal ownerEdit As DevExpress.XtraEditors.TextEdit)
      MyBase.New(ownerEdit)
    End Sub


  End Class


End Class
End Namespace
