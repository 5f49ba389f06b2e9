' Hosts a date editor and a DateUse editor bound to one DateUseModel, and reports one fixed size
' to a height-adapting layout. The model is created on first read if none was set. Bindings are
' made once on the first runtime load, so assign the model before then. All size queries share one
' size cached from the date editor's bounds.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ViewInfo
Imports System.ComponentModel
Imports DevExpress.Utils.Drawing
Imports DorraLor.Controls.Models

Namespace Controls

Public Class UcDateUse
    Inherits Dx.Controls.Base.ucBaseDx
    Implements IHeightAdaptable

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public ReadOnly Property IsCaptionVisible As Boolean Implements IHeightAdaptable.IsCaptionVisible
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Max and min return the same size, so the layout cannot resize the control.
    ''' </summary>
    Public ReadOnly Property MaxSize As Size Implements IHeightAdaptable.MaxSize
        Get
            Return BestSize()
        End Get
    End Property

    Public ReadOnly Property MinSize As Size Implements IHeightAdaptable.MinSize
        Get
            Return BestSize()
        End Get
    End Property


    ''' <summary>
    ''' Width and cache are ignored, so the height never depends on the space offered.
    ''' </summary>
    Public Function CalcHeight(cache As GraphicsCache, width As Integer) As Integer Implements IHeightAdaptable.CalcHeight
        Return BestSize.Height
    End Function

    Private _BestSize As New Size
    Private Function BestSize() As Size
        ' A zero Size means not yet measured. An editor with Right 124 and Height 20 gives 124x20,
        ' and that size is kept even if the editor later moves.
        If _BestSize = New Size Then
            _BestSize = New Size(Me.DateEditor.Right, Me.DateEditor.Height)
        End If
        Return _BestSize

    End Function

    Private _DateUseModel As DateUseModel
    <Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property DateUseModel As DateUseModel
        Get
            If _DateUseModel Is Nothing Then
                _DateUseModel = New DateUseModel
            End If
            Return _DateUseModel
        End Get
        Set(value As DateUseModel)
            _DateUseModel = value
        End Set
    End Property


    Private Sub UcDateUse_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        Dx.FktBaseEdits.BindBaseEditToObject(Me.DateEditor, Me.DateUseModel, NameOf(DateUseModel.Date))
        Dx.FktBaseEdits.BindBaseEditToObject(Me.DateUse, Me.DateUseModel)
    End Sub
End Class
End Namespace
