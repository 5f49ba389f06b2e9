' Storage for drag-start state of the banded view: the mouse-down point and a rectangle kept with
' it. The constructor resets both to empty values, and no drag logic lives here.
Imports System.ComponentModel

Namespace Dx.Controls.Grid
Partial Public Class tBandedGridView
#Region " Drag & Drop "
    Private _DragBoxFromMouseDown As Rectangle
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so runtime values never end
    ''' up in generated form code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property DragBoxFromMouseDown As Rectangle
        Get
            Return _DragBoxFromMouseDown
        End Get
        Set
            _DragBoxFromMouseDown = Value
        End Set
    End Property
    Private _pMouseDown As Point
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property pMouseDown As Point
        Get
            Return _pMouseDown
        End Get
        Set
            _pMouseDown = Value
        End Set
    End Property
#End Region


End Class
End Namespace
