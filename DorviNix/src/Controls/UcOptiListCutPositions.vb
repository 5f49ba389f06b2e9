' Shows a Package's cut positions in a grid. Columns are set up once, when the control's handle is
' first created at runtime. Each refresh then rebinds the grid to a new ResultPositionWrapperList
' built from the current Package.
Imports DevExpress.XtraGrid.Views.Grid
Imports DorraLor.Dx
Imports DorraLor.Extensions
Imports RensaBex.OptiObjects
Imports DorviNix.Wrapper

Namespace Controls
Public Class UcOptiListCutPositions
    Inherits Base.UcBaseProject


    Private _Package As Package

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property Package As Package
        Set(value As Package)
            ' Assigning the same package again returns early, so CurrentPaintState only changes
            ' when the package really changes.
            If _Package Is value Then
                Return
            End If
            _Package = value
            CurrentPaintState += 1
        End Set
        Get
            Return _Package
        End Get
    End Property

    Private Function GetCutPositions() As ResultPositionWrapperList
        Return New ResultPositionWrapperList(Package)
    End Function

    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Column setup runs on the first runtime handle creation, not in the constructor.
    ''' </summary>
    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitView()
    End Sub

    Private Sub InitView()
        Dim Columns = FktColumnInfoGridView.PopulateGridColumnsFromColumnInfos(Of ResultPositionWrapper)(GvResultDetailCutPositions, Nothing, Nothing)
        With GvResultDetailCutPositions
            .Init_Allow(False, False, NewItemRowPosition.None, True, False)
        End With
        ' Attaches the navigator to the same grid view whose columns were just populated.
        NavResultDetailCutPositions.Control = GvResultDetailCutPositions
    End Sub


    Protected Overrides Sub DoRefreshReal()
        MyBase.DoRefreshReal()
        ' A new wrapper list is built on every refresh, so the grid shows the Package as it is
        ' now.
        BindingSource1.DataSource = GetCutPositions()
    End Sub
End Class
End Namespace
