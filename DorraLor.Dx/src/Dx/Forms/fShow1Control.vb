' Shows one control in a modal dialog sized to fit that control. The shared DoShow overloads
' create the form, set its caption and icon, assign ControlToLoad and then call ShowDialog.
' ControlToLoad must be set before the handle is created, because both handle events read it.
' During handle creation, the layout provider gets a key suffix and the client size is set.
' Afterwards, the control is docked and added to the form.
Imports DevExpress.XtraEditors
Imports DorraLor.Interfaces

Namespace Dx.Forms
Public Class fShow1Control
    'Hat eigenen Designer

    Public Sub New()
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu.
    End Sub

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ControlToLoad As Control = Nothing

    Public Property LayoutKeyZusatz As String = ""

    Private Sub fShow1Control_HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Handles MyBase.HandleCreatingFirstRuntime
        ' The suffix is an underscore plus the control's type name, such as "_UcKunde", followed
        ' by "_" and LayoutKeyZusatz when that is not empty, giving for example "_UcKunde_Liste".
        ' This throws if ControlToLoad is Nothing.
        Dim strZusatz As String = "_" & Me.ControlToLoad.GetType().Name

        If Me.LayoutKeyZusatz <> "" Then
            strZusatz = strZusatz & "_" & Me.LayoutKeyZusatz
        End If

        Me.LayProv.DoSetzeZusatzInAlleItems(strZusatz)

        'Bugfix 24.05.2021  
        'Wenn das UC IntSize implementiert, 
        'dann wird AutoScale völlig deaktiviert und nur mit dem Par Size gearbeitet
        'Also kein AutoScaleBaseSize, kein AutoScale=true, keine Bezüge auf absolute Werte
        Dim s As Size = Me.ControlToLoad.Size

        ' If the control implements ISize, its Size takes precedence over the control's own Size.
        Dim usize As ISize = TryCast(Me.ControlToLoad, ISize)
        If usize IsNot Nothing Then
            s = usize.Size
        End If

        Me.ClientSize = s
    End Sub

    Private Sub Me_HandleCreatedFirstRuntimeAfter(Sender As Object, e As EventArgs) Handles MyBase.HandleCreatedFirstRuntimeAfter
        With Me.ControlToLoad
            .Dock = DockStyle.Fill
            .Visible = True
            ' An icon or caption supplied by the control overrides the one passed to DoShow,
            ' because this runs after DoShow has set them.
            Dim ic As IIcon = TryCast(Me.ControlToLoad, IIcon)
            If ic IsNot Nothing Then
                'Bugfix 26.11.20201
                Me.Icon = ic.Icon
            End If
            Dim scap As ICaption = TryCast(Me.ControlToLoad, ICaption)
            If scap IsNot Nothing Then
                Me.Text = scap.Caption
            End If

            Me.Controls.Add(Me.ControlToLoad)
        End With
    End Sub

    Public Shared Function DoShow(Of T As {Control, New})(Owner As IWin32Window) As fShow1Control
        Return DoShow(Of T)(Owner, "", Nothing)
    End Function

    Public Shared Function DoShow(Of T As {Control, New})(Owner As IWin32Window, Caption As String, Icon As System.Drawing.Icon) As fShow1Control
        ' The New constraint on T allows the control to be built without arguments.
        Dim ControlToLoad As New T
        Return DoShow(Owner, Caption, Icon, ControlToLoad)
    End Function

    Public Shared Function DoShow(Owner As IWin32Window, ControlToLoad As Control) As fShow1Control
        Return DoShow(Owner, "", Nothing, ControlToLoad)
    End Function

    Public Shared Function DoShow(Owner As IWin32Window, Caption As String, Icon As System.Drawing.Icon, ControlToLoad As Control) As fShow1Control
        Dim frm As New fShow1Control
        frm.Icon = Icon
        frm.Text = Caption
        frm.ControlToLoad = ControlToLoad
        ' This returns only after the dialog closes, so the caller receives a closed form whose
        ' control can still be read.
        frm.ShowDialog(Owner)

        Return frm
    End Function

End Class
End Namespace
