' Makes a label whose text is supplied by the program at print time. Just before expression
' bindings are evaluated, it raises the shared NeedMailMergeText event. A handler must set Text
' and Handled, or an exception carrying the instruction text is thrown. The text becomes the
' label's Text and also the expression of its BeforePrint binding, which the base evaluation then
' computes.
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraReports.UI
Imports System.Drawing
Imports DorraLor.Attr
Imports DevExpress.Utils.Drawing
Imports DorraLor.En

Namespace Components
<ToolboxBitmap("d:\ProjekteNet5\DorraLor\_Resources\MailMerge_32.png")> _
<RsInfo(Name:="MailMergeLabel", Description:="DorraLor - MailMergeLabel - zu ersetzender Text muss in Event 'NeedMailMergeText' den Text bekommen")> _
Public Class MailMergeLabel
    Inherits XRLabel

    Private Const coInfo As String = "Text und Handled=True müssen gesetzt werden im Shared Event MailMergeLabel.NeedMailMergeText"

    Private TestIndex As Integer = 1

    ''' <summary>
    ''' Shared event: one handler serves every MailMergeLabel, and the sender tells which label is
    ''' asking.
    ''' </summary>
    Public Shared Event NeedMailMergeText As EventHandler(Of NeedMailMergeTextEventArgs)
    Private Function OnNeedMailMergeText() As NeedMailMergeTextEventArgs
        Dim e As MailMergeLabel.NeedMailMergeTextEventArgs = New MailMergeLabel.NeedMailMergeTextEventArgs()
        Me.OnNeedMailMergeText(e)
        Return e
    End Function
    Private Sub OnNeedMailMergeText(ByVal e As NeedMailMergeTextEventArgs)
        RaiseEvent NeedMailMergeText(Me, e)
    End Sub

    Public Sub New()
        ' The instruction text is shown until a handler supplies the real text.
        Me.Text = coInfo
    End Sub

    Protected Overrides Sub EvaluateExpressionBindings(ByVal eventName As String, ByVal e As System.EventArgs)
        Dim eNeedMailMergeText = Me.OnNeedMailMergeText
        If eNeedMailMergeText.Handled = False Then
            Throw New Exception(coInfo)
        End If
        Me.Text = eNeedMailMergeText.Text
        ' The text is used as a report expression, not as a literal, for the displayed property.
        AddExpressionBinding(eNeedMailMergeText.Text)
        MyBase.EvaluateExpressionBindings(eventName, e)
    End Sub

    Private Sub AddExpressionBinding(ByVal expresseion As String)
         ' An existing BeforePrint binding is reused, so repeated evaluation changes one binding
         ' instead of adding more.
         Dim binding As ExpressionBinding = Me.ExpressionBindings("BeforePrint", Me.DisplayPropertyName)
         If binding Is Nothing Then
              binding = New ExpressionBinding("BeforePrint", Me.DisplayPropertyName, expresseion)
              Me.ExpressionBindings.Add(binding)
         Else
              binding.Expression = expresseion
         End If
    End Sub
    Public Class NeedMailMergeTextEventArgs
        Inherits EventArgs
        Public Text As String
        Public Handled As Boolean = False
    End Class
End Class
End Namespace
