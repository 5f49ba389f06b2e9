' Button editor for passwords in which EditValue holds text encrypted by the repository item's
' CRT, while the text box inside shows and edits the plain text. The custom mask box decrypts
' values going into the box and encrypts text coming out of it, and Password does the same
' conversion for code that reads or writes the value. The repository item raises BeforeShowPwd
' when its reveal button is pressed. The editor subscribes to it once the item exists and
' re-raises it as its own cancelable BeforeShowPwd.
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
    <DefaultEvent("BeforeShowPwd")>
    Public Class PasswordEdit
        Inherits DevExpress.XtraEditors.ButtonEdit
        Public Event BeforeShowPwd(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Shared Sub New()
            Repository.RepositoryItemPasswordEdit.RegisterPasswordEdit()
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        ' = Eigenschaften =====================================================
        ' =====================================================================
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As Repository.RepositoryItemPasswordEdit
            Get
                Return TryCast(MyBase.Properties, Repository.RepositoryItemPasswordEdit)
            End Get
        End Property

        Public Overrides ReadOnly Property EditorTypeName() As String
            Get
                Return Repository.RepositoryItemPasswordEdit.CustomEditName
            End Get
        End Property

        ' = CreateMaskBoxInstance ========================================
        ' ================================================================
        Protected Overrides Function CreateMaskBoxInstance() As TextBoxMaskBox
            ' This mask box is where the conversion between stored encrypted value and visible
            ' plain text happens.
            Return New PWDTextBoxMaskBox(Me)
        End Function

        Protected Overrides Sub CreateRepositoryItem()
            MyBase.CreateRepositoryItem()
            ' Subscribing after the base has created the repository item ensures Properties is not
            ' Nothing here.
            AddHandler Properties.BeforeShowPwd, AddressOf EH_BeforeShowPwd
        End Sub

        Private Sub EH_BeforeShowPwd(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            OnBeforeShowPwd(e)
        End Sub

        Private Class PWDTextBoxMaskBox
            Inherits TextBoxMaskBox
            Public Sub New(ByVal ownerEdit As DevExpress.XtraEditors.TextEdit)
                MyBase.New(ownerEdit)
            End Sub

            ''' <summary>
            ''' Text typed into the box is encrypted through the owner's repository item before it
            ''' becomes EditValue.
            ''' </summary>
            Public Overrides Function GetEditValue() As Object
                Dim OwnerEdit1 As PasswordEdit = CType(OwnerEdit, PasswordEdit)
                Dim RetObject As Object = MyBase.GetEditValue()
                Return OwnerEdit1.Properties.GetEnCrypt(RetObject)
            End Function

            Public Overrides Sub SetEditValue(ByVal editValue As Object, ByVal displayText As String, ByVal ignoreMask As Boolean)
                Dim OwnerEdit1 As PasswordEdit = CType(OwnerEdit, PasswordEdit)
                ' The incoming stored value is decrypted first; the plain text is both the box
                ' value and, after ToString_OBtoLEER, its display text.
                Dim NewValue As String = OwnerEdit1.Properties.GetDeCrypt(editValue)
                Dim NewDisplayText As String = ToString_OBtoLEER(NewValue)
                MyBase.SetEditValue(NewValue, NewDisplayText, ignoreMask)
            End Sub

            '= Kennwort sofort anzeigen =========================================
            '====================================================================
            Public Overrides Sub OverrideDisplayText(ByVal overrideText As String)
                MyBase.OverrideDisplayText(overrideText)
            End Sub
        End Class

        '= Properties ======================================================
        '===================================================================
        <Bindable(True), Localizable(True), RefreshProperties(RefreshProperties.All), DefaultValue(""), DXCategory("Data")>
        Public Property Password As String
            Get
                ' Reads the stored value and returns it decrypted; with no CRT set, the text form
                ' of EditValue comes back unchanged.
                Dim RetObject As Object = Me.EditValue
                Return Properties.GetDeCrypt(RetObject)
            End Get
            Set(value As String)
                ' The plain text is encrypted before it is stored, so EditValue never receives the
                ' plain text while a CRT is set.
                Me.EditValue = Properties.GetEnCrypt(value)
            End Set
        End Property

        ''' <summary>
        ''' Public so the repository item handler can raise the editor's event; handlers receive the
        ''' editor as sender.
        ''' </summary>
        Public Sub OnBeforeShowPwd(ByVal e As System.ComponentModel.CancelEventArgs)
            RaiseEvent BeforeShowPwd(Me, e)
        End Sub

        Private Sub PasswordEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            ' Enter triggers validation, in line with ValidateOnEnterKey being set on the
            ' repository item.
            If e.KeyCode = Keys.Enter Then
                DoValidate()
            End If
        End Sub
    End Class
End Namespace ' tPasswordEdit
