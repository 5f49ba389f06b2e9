' Constructors and setup for the banded view. The parameterless constructor passes Nothing as the
' owning grid. Both constructors clear the drag state and the bulk-delete flag and switch the
' filter editor to combined visual and text mode. New views get the shared standard settings after
' the base defaults.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Namespace Dx.Controls.Grid
Partial Public Class tBandedGridView

    Public Sub New()
        ' MyClass makes sure this class's own constructor runs, not one from a derived class.
        MyClass.New(Nothing)
    End Sub

    Public Sub New(ByVal ownerGrid As DevExpress.XtraGrid.GridControl)
        MyBase.New(ownerGrid)

        pMouseDown = Point.Empty
        DragBoxFromMouseDown = Rectangle.Empty
        KommtVonDeleteSelectedRows = False

        Me.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText

    End Sub

    Protected Overrides ReadOnly Property ViewName() As String
        Get
            Return "tBandedGridView"
        End Get
    End Property

    Protected Overrides Sub InitializeNew()
        MyBase.InitializeNew()
        ' Runs after the base initialization, so the standard settings from FktView override the
        ' base defaults.
        MeinStandard()
    End Sub
End Class
End Namespace
