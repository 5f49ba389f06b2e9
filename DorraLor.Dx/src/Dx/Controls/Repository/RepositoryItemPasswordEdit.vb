' Repository item for PasswordEdit that holds the ICrypt used to encrypt and decrypt the stored
' value, and provides a reveal button toggling the password mask. GetEnCrypt and GetDeCrypt turn
' any value into text and pass non-empty text through CRT when one is set. Clicking the tagged
' button raises a cancelable BeforeShowPwd, locally and through the global event hub, before
' unmasking. Inside a grid the toggle is wrapped in a view update so the cell editor is redrawn.
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Paint
Imports DevExpress.XtraEditors.ButtonPanel
Imports DorraLor.Standard
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Interfaces
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraEditors.Registrator
Namespace Dx.Controls.Repository

    ''' <summary>
    ''' Names the shared method that registers the editor.
    ''' </summary>
    <UserRepositoryItem("RegisterPasswordEdit")>
    Public Class RepositoryItemPasswordEdit : Inherits RepositoryItemButtonEdit

        ' = Eigenschaften =====================================================
        ' =====================================================================
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Key As String = ""

        ''' <summary>
        ''' Tag that marks the reveal button, so ButtonClick can ignore any other button.
        ''' </summary>
        Private Const coTag As String = "PWDButtom"
        Shared Sub New()
            RegisterPasswordEdit()
        End Sub

        Public Sub New()
            MyBase.New()
            ' New items start masked; DoButtonClick toggles between this bullet and no mask.
            Me.PasswordChar = "•"c
            Me.ValidateOnEnterKey = True       ' Enter bei Kennwortfeldern als zusätzlicher Errorprovider auswerten
        End Sub
        ' = Zeigen ort um Password anzuzeigen ================================
        ' =====================================================================
        Public Event BeforeShowPwd(ByVal Sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' = CRT für Password Verschlüsselung ==================================
        ' =====================================================================
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property CRT As Interfaces.ICrypt

        Public Const CustomEditName As String = "PasswordEdit"

        Public Overrides ReadOnly Property EditorTypeName() As String
            Get
                Return CustomEditName
            End Get
        End Property

        Public Shared Sub RegisterPasswordEdit()
            Dim bmp As System.Drawing.Image = Nothing
            ' Links the editor name to PasswordEdit, this repository item, the standard
            ' button-edit view info and painter, without a toolbox image.
            EditorRegistrationInfo.Default.Editors.Add(New EditorClassInfo(CustomEditName, GetType(PasswordEdit), GetType(RepositoryItemPasswordEdit),
                GetType(ButtonEditViewInfo), New ButtonEditPainter(), True, bmp))
        End Sub

        Public Overrides Sub Assign(ByVal item As RepositoryItem)
            MyBase.Assign(item)
            Dim Source = CType(item, RepositoryItemPasswordEdit)
            ' After the base copy, CRT is taken from the source, so the copy refers to the same
            ' ICrypt object.
            Me.CRT = Source.CRT
        End Sub

        ''' <summary>
        ''' Replaces the default button with a glyph button carrying coTag; without the tag,
        ''' ButtonClick would ignore it.
        ''' </summary>
        Public Overrides Sub CreateDefaultButton()
            Dim NewButton As New EditorButton()
            With NewButton
                .Kind = ButtonPredefines.Glyph
                .Caption = "Kennwort zeigen"
                .ImageOptions.Image = My.Resources.show_16
                .Tag = coTag
                .IsDefaultButton = True                             ' Defaultbutton erzwingen
            End With
            Buttons.Add(NewButton)
        End Sub


        ''' <summary>
        ''' Display text is the decrypted value; an empty value stays empty.
        ''' </summary>
        Public Overrides Function GetDisplayText(ByVal format As DevExpress.Utils.FormatInfo, ByVal editValue As Object) As String
            Return GetDeCrypt(editValue)
        End Function

        ' = normale Interface ================================================
        ' ====================================================================
        Friend Function GetDeCrypt(ByVal Value As Object) As String
            ' Converts the value to text with FktString.ValueToText; empty text and a missing CRT
            ' both return the text unchanged.
            Dim Ret As String = FktString.ValueToText(Value, "", "1", "0", "", ".", False)
            If Ret <> "" Then
                If Not CRT Is Nothing Then
                    Ret = CRT.DeCrypt(Ret)
                End If
            End If
            Return Ret
        End Function
        Friend Function GetEnCrypt(ByVal Value As Object) As String
            ' Same conversion as GetDeCrypt, with CRT.EnCrypt in place of DeCrypt.
            Dim Ret As String = FktString.ValueToText(Value, "", "1", "0", "", ".", False)
            If Ret <> "" Then
                If Not CRT Is Nothing Then
                    Ret = CRT.EnCrypt(Ret)
                End If
            End If
            Return Ret
        End Function

        ' = Password in Standartpaint anzeigen ==============================
        ' ====================================================================
        Private Sub RepositoryItemPasswordEdit_ButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs) _
                Handles MyBase.ButtonClick
            Dim Button As EditorButton = e.Button
            ' Only the button tagged coTag is handled.
            If CStr(Button.Tag) <> coTag Then Return
            Dim Edit As PasswordEdit = CType(sender, PasswordEdit)
            ' For an editor that owns this item, the mask is toggled directly. Otherwise the
            ' editor is taken as an in-place editor and the toggle goes through the grid's focused
            ' view. If the parent is not a GridControl or the view is not a GridView, nothing
            ' happens.
            If Edit.Properties Is Me Then
                DoButtonClick(Button)
            Else
                Dim aControlGrid As GridControl = TryCast(Edit.Parent, GridControl)
                If Not aControlGrid Is Nothing Then
                    Dim aGridView As GridView = TryCast(aControlGrid.FocusedView, GridView)
                    If Not aGridView Is Nothing Then
                        ' The editing state is read before BeginUpdate so the open editor is
                        ' closed only when one exists.
                        Dim vEditState As Boolean = aGridView.IsEditing
                        aGridView.BeginUpdate()
                        If vEditState Then aGridView.CloseEditor()
                        ' The toggle changes this shared item, so it applies to every cell that
                        ' uses it; RefreshEditor then rebuilds the cell editor with the new mask.
                        DoButtonClick(Button)
                        aGridView.RefreshEditor(True)
                        aGridView.EndUpdate()
                    End If
                End If
            End If
        End Sub

        Private Sub DoButtonClick(ByVal Btn As DevExpress.XtraEditors.Controls.EditorButton)
            ' Nothing as a Char is the null character, so this branch runs while a mask is set.
            ' Handlers may cancel and keep the text hidden; otherwise both the custom and the
            ' system mask are switched off. Masking again sets only the bullet.
            If PasswordChar <> Nothing Then
                Dim eBefore As New System.ComponentModel.CancelEventArgs()
                OnBeforeShowPwd(eBefore)
                If eBefore.Cancel Then Exit Sub
                PasswordChar = Nothing
                UseSystemPasswordChar = False
            Else
                PasswordChar = "•"c
            End If
        End Sub

        Public Sub OnBeforeShowPwd(ByVal e As System.ComponentModel.CancelEventArgs)
            ' The local event runs first, then the global hub gets the same arguments, so Cancel
            ' set by either is seen by DoButtonClick.
            RaiseEvent BeforeShowPwd(Me, e)
            Global.DorraLor.GlobalEvents.OnShowingPassword(Me, e)
        End Sub
    End Class ' = Ende ================================================
End Namespace 'Ende ================================================
