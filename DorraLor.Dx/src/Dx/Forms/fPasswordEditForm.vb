' Collects an old, new and repeated password in a dialog, binding its layout editors to one shared
' PasswordInfos instance on first load. Pressing OK rejects a mismatched new password, and an
' empty one unless _AllowEmptyPwd is set. It then raises ClickedUebernehmen, where a subscriber
' accepts by setting IsValid. If nobody accepted or set IsHandled, the global pre-change check
' decides whether to close or show its error.
Imports System.ComponentModel
Imports DorraLor.Extensions

Namespace Dx.Forms


Public Class fPasswordEditForm

    Inherits fBaseDx

    ''' <summary>
    ''' These are read only in the first-load handler, so set them before the form is first shown.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property _ShowPwdOld As Boolean = True
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property _AllowEmptyPwd As Boolean = False
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property _PasswordInfos As New PasswordInfos

    Public Event ClickedUebernehmen As EventHandler(Of ClickedUebernehmenEventArgs)

    Private Sub fPasswordEditForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime

        PwdWiederholung.Properties.PasswordChar = "•"c      '21.08.2020

        Dim tL As List(Of System.Windows.Forms.Binding) =
            FktBaseEdits.BindLayoutControlGroupToDataSource(_PasswordInfos, lacMain.Root, False)

        If Not _ShowPwdOld Then LciPwdAlt.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never


    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.TrySub(AddressOf DoOK_Click, True, Nothing)
    End Sub

    Private Sub DoOK_Click()
        With _PasswordInfos

            If True = (.PwdNew <> .PwdWiederholung) Then
                MsgDxEx(Me, "Kennworte stimmen nicht überein!")
                Exit Sub
            End If
            ' VB compares Nothing equal to "", so a never-typed PwdNew matching an untouched
            ' repeat field passes the check above and is caught here.
            If True = (Not _AllowEmptyPwd And .PwdNew = "") Then
                MsgDxEx(Me, "Kennwort darf nicht leer sein!")
                Exit Sub
            End If

            Dim tE As New ClickedUebernehmenEventArgs(_PasswordInfos)

            RaiseEvent ClickedUebernehmen(Me, tE)

            If tE.IsValid Then
                Me.Close()
            Else
                ' With IsHandled True and IsValid False, the dialog stays open and shows no
                ' message, leaving feedback to the subscriber.
                If Not tE.IsHandled Then
                    ' The old password is passed as an empty string, so only the new one is
                    ' checked.
                    Dim tA As Global.DorraLor.GlobalEvents.PwdChangeCheckBeforeEventArgs =
                        Global.DorraLor.GlobalEvents.OnPwdChangeCheckBefore(Me, "", .PwdNew, Nothing)
                    If tA.IsValid Then
                        Me.Close()
                    Else
                        MsgDxEx(Me, tA.ErrorMessage)
                    End If
                End If

            End If
        End With
    End Sub

    Public Class PasswordInfos
        Public Property PwdOld As String
        Public Property PwdNew As String
        Public Property PwdWiederholung As String

        Public ReadOnly Property IsChanged As Boolean
            Get
                ' Nothing and "" compare equal here, so two empty fields count as unchanged.
                Return PwdNew <> PwdOld

            End Get
        End Property
    End Class

    Public Class ClickedUebernehmenEventArgs
        Inherits EventArgs

        Public ReadOnly Property PasswordInfos As PasswordInfos
        Sub New(PasswordInfos As PasswordInfos)
            Me.IsValid = False
            Me.IsHandled = False
            Me._PasswordInfos = PasswordInfos
        End Sub

        Public Property IsValid As Boolean

        Public Property IsHandled As Boolean

    End Class
End Class
End Namespace
