' Wait form that mirrors its caption and description onto its progress panel, and closes when the
' form or one of its direct child controls is double-clicked.
Namespace Dx.Forms

    Public Class WaitFormWithoutCancel

#Region "Overrides"

        Public Sub New()
            ' This call is required by the designer.
            Me.InitializeComponent()
            progressPanel1.AutoHeight = True
            ' Add any constructor code after InitializeComponent call.
            For Each ctrl As Control In Me.Controls
                AddHandler ctrl.DoubleClick, AddressOf Me_DoubleClick
            Next
        End Sub
        Private Sub Me_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
            Me.Close()
        End Sub

        Public Overrides Sub SetCaption(ByVal caption As String)
            MyBase.SetCaption(caption)
            ' The base class is updated first, then the panel shows the same text.
            progressPanel1.Caption = caption
        End Sub
        Public Overrides Sub SetDescription(ByVal description As String)
            MyBase.SetDescription(description)
            progressPanel1.Description = description
        End Sub
        Public Overrides Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
            MyBase.ProcessCommand(cmd, arg)
        End Sub

#End Region ' Overrides

        Public Enum WaitFormCommand
            SomeCommandId
        End Enum
    End Class

End Namespace
