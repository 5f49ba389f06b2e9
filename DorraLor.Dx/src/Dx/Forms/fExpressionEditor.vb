' Shows the expression editor control as a form: the caller passes column infos and a start
' expression, any button click closes the form, and the caller then reads Uebernommen and
' Expression.
Namespace Dx.Forms
Public Class fExpressionEditor

    ''' <summary>
    ''' ctor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Public Sub New(ByVal ColumnInfos As Controls.tExpressionEditor.ExprColumnInfoLst, ByVal Expression As String)
        InitializeComponent()
        TExpressionEditor1.ColumnInfos = ColumnInfos
        Me.Expression = Expression
    End Sub

    ''' <summary>
    ''' Every button closes the form; only Ok sets Uebernommen, so Cancel leaves it False.
    ''' </summary>
    Private Sub TExpressionEditor1_ButtonClick(ByVal sender As Object, ByVal e As Controls.tExpressionEditor.ButtonClickEventArgs) Handles TExpressionEditor1.ButtonClick
        Select Case e.Button
            Case Dx.Controls.tExpressionEditor.ButtonEnum.Ok
                Me.Uebernommen = True
            Case Dx.Controls.tExpressionEditor.ButtonEnum.Cancel
                'Nix
            Case Else
                'Nix
        End Select
        Close()
    End Sub

    ''' <summary>
    ''' False until Ok is clicked; the setter is private.
    ''' </summary>
    Private _Uebernommen As Boolean
    Public Property Uebernommen As Boolean
        Get
            Return _Uebernommen
        End Get
        Private Set(ByVal value As Boolean)
            _Uebernommen = value
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the control, so it returns the edited text even after Cancel.
    ''' </summary>
    Public Property Expression As String
        Get
            Return TExpressionEditor1.Expression
        End Get
        Set(ByVal value As String)
            TExpressionEditor1.Expression = value
        End Set
    End Property

End Class
End Namespace
