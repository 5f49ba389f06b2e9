' Carries the inputs for drawing one side's measurement. Init1x sets the per-package values,
' including whether the drawing is rotated, and Init then sets the box and paper side for each
' side drawn. Init derives the side in package terms from IstGedreht, so Init1x must run first.
' Color reads through MeasureInfos, which must already be set.
Imports RensaBex.OptiObjects
Imports System.Windows.Forms
Imports System.Drawing
Imports galdaTix.Intern.Geo
Imports galdaTix.Base

Namespace Intern.Args
Class CArgs_MeasurInhalte
    Public MeasureInfos As MeasureInfos
    Public Box As CMyRect
    Public Side_PgValues As ToolStripStatusLabelBorderSides ' unrotiert !
    Public Side_Papier As ToolStripStatusLabelBorderSides
    Public IstGedreht As Boolean
    Public Scal As Single

    Public ReadOnly Property Color() As Color
        Get
            Return MeasureInfos.Helpline_Color
        End Get
    End Property
    ''' <summary>
    ''' True only for exactly Left or Right; a combined flag such as Left Or Top gives False.
    ''' </summary>
    Public ReadOnly Property IsLeftOrRight_Papier() As Boolean
        Get
            If Side_Papier = ToolStripStatusLabelBorderSides.Left Then Return True
            If Side_Papier = ToolStripStatusLabelBorderSides.Right Then Return True
            Return False
        End Get
    End Property
    Public ReadOnly Property IsLeftOrRight_Pg() As Boolean
        Get
            If Side_PgValues = ToolStripStatusLabelBorderSides.Left Then Return True
            If Side_PgValues = ToolStripStatusLabelBorderSides.Right Then Return True
            Return False
        End Get
    End Property

    Public Package As Package
    Public SB As SourceBlanc
    Public Ueberstand_MM As Single
    Public Helpline1_Offset_MM As Single

    Public Sub Init1x(Package As Package, SB As SourceBlanc, MeasureInfos As MeasureInfos, IstGedreht As Boolean, Scal As Single)
        Me.MeasureInfos = MeasureInfos
        Me.IstGedreht = IstGedreht
        Me.Scal = Scal

        Me.Package = Package
        Me.SB = SB
        ' Copied once here; later changes in MeasureInfos reach these fields only when Init1x runs
        ' again.
        Ueberstand_MM = MeasureInfos.LastHelpline_Over
        Helpline1_Offset_MM = MeasureInfos.Helpline1_Offset
    End Sub

    Public Sub Init(Box As CMyRect, Side_Papier As ToolStripStatusLabelBorderSides)
        Me.Box = Box
        Me.Side_Papier = Side_Papier
        Setze_Seite_PgValues_Fuer_Seite_Papier()
    End Sub

    ''' <summary>
    ''' When rotated, each paper side maps one step: Left to Bottom, Top to Left, Right to Top,
    ''' Bottom to Right; a combined value such as Left Or Top assigns nothing and leaves the earlier
    ''' value.
    ''' </summary>
    Private Sub Setze_Seite_PgValues_Fuer_Seite_Papier()
        If IstGedreht Then
            Select Case Side_Papier
                Case ToolStripStatusLabelBorderSides.Left : Side_PgValues = ToolStripStatusLabelBorderSides.Bottom
                Case ToolStripStatusLabelBorderSides.Top : Side_PgValues = ToolStripStatusLabelBorderSides.Left
                Case ToolStripStatusLabelBorderSides.Right : Side_PgValues = ToolStripStatusLabelBorderSides.Top
                Case ToolStripStatusLabelBorderSides.Bottom : Side_PgValues = ToolStripStatusLabelBorderSides.Right
                Case ToolStripStatusLabelBorderSides.Left Or ToolStripStatusLabelBorderSides.Top
            End Select
        Else
            Side_PgValues = Side_Papier ' unrotiert !
        End If
    End Sub



End Class
End Namespace
