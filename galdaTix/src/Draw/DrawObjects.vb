' Defines four drawable shapes (a bordered text box, a line, a circle and a filled triangle). Each
' shape can render itself in two ways: directly onto a GDI+ Graphics through To_Graphics, or as a
' DevExpress report control added to an XRPanel through To_XRPanel. Coordinates live in fields
' named for millimetres and are turned into device coordinates with the target's DPI before
' anything is drawn. Color, DashStyle and DashPattern come from the CDrawObject base. The triangle
' has no ready-made report control, so it is drawn through xrPolygon, whose brick is painted by
' xrPolygonBrickBrickExporter from the pixel points the control keeps.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraPrinting
Imports DorraLor
Imports DorraLor.Extensions

Namespace Draw


  ''' <summary>
  ''' A rectangle with an optional fill, optional text and a border that can be set per side.
  ''' </summary>
  Public Class OptiText
    Inherits CDrawObject

    Public Text As String
    Public Rect_MM As RectangleF
    Public BackColor As Color
    Public BorderColor As Color
    Public BorderWidth As Integer
    ''' <summary>
    ''' A flag set: in To_Graphics each side that is set gets its own line, and in To_XRPanel the
    ''' value is passed straight to the label's Borders.
    ''' </summary>
    Public BorderSide As BorderSide
    Public Font As Font
    ''' <summary>
    ''' When True, the text is turned by 90 degrees in both outputs.
    ''' </summary>
    Public TextDrehen As Boolean
    Public TextAlignment As TextAlignment = TextAlignment.MiddleCenter
    ''' <summary>
    ''' Chooses whether To_Graphics lays the text out inside the whole rectangle or only anchors it
    ''' at the rectangle's top-left corner.
    ''' </summary>
    Public TextMode As TextMode = TextMode.InLayoutRectangle

    ReadOnly Property FMT As StringFormat
      Get
        ' A fresh StringFormat is built on every read, and the caller must dispose it (To_Graphics
        ' does this with Using). The horizontal part of TextAlignment sets Alignment and the
        ' vertical part sets LineAlignment, so BottomRight gives Far and Far.
        Dim RC As StringFormat = StringFormat.GenericTypographic()
        ' NoClip lets text that does not fit run past the rectangle instead of being cut off.
        RC.FormatFlags = StringFormatFlags.NoClip
        Select Case TextAlignment
          Case TextAlignment.TopLeft
            RC.Alignment = StringAlignment.Near
            RC.LineAlignment = StringAlignment.Near
          Case TextAlignment.TopCenter
            RC.Alignment = StringAlignment.Center
            RC.LineAlignment = StringAlignment.Near
          Case TextAlignment.TopRight
            RC.Alignment = StringAlignment.Far
            RC.LineAlignment = StringAlignment.Near

          Case TextAlignment.MiddleLeft
            RC.Alignment = StringAlignment.Near
            RC.LineAlignment = StringAlignment.Center
          Case TextAlignment.MiddleCenter
            RC.Alignment = StringAlignment.Center
            RC.LineAlignment = StringAlignment.Center
          Case TextAlignment.MiddleRight
            RC.Alignment = StringAlignment.Far
            RC.LineAlignment = StringAlignment.Center

          Case TextAlignment.BottomLeft
            RC.Alignment = StringAlignment.Near
            RC.LineAlignment = StringAlignment.Far
          Case TextAlignment.BottomCenter
            RC.Alignment = StringAlignment.Center
            RC.LineAlignment = StringAlignment.Far
          Case TextAlignment.BottomRight
            RC.Alignment = StringAlignment.Far
            RC.LineAlignment = StringAlignment.Far
        End Select
        Return RC
      End Get
    End Property

    ''' <summary>
    ''' Draws the fill first, then the text, then the borders, so the borders lie on top of the
    ''' text.
    ''' </summary>
    Public Overrides Sub To_Graphics(Graphics As Graphics)
      ' R0 is the device rectangle that the fill, the text and the borders all use.
      Dim R0 As RectangleF = Rpix(Graphics.DpiX, Rect_MM)
      ' One brush serves both the fill and the text; only its colour is changed between the two
      ' uses.
      Using BR As SolidBrush = New SolidBrush(Color.Black)
        '_____ BackColor _________________________
        If BackColor <> Nothing Then
          ' A Color compared with Nothing is the empty default, so an unset BackColor skips the
          ' fill.
          BR.Color = BackColor
          Graphics.FillRectangle(BR, R0)
        End If

        '_____ Text _________________________
        If TrimOk(Text) <> "" Then
          BR.Color = Color

          Dim RText As RectangleF = R0
          ' Moves the origin to the centre of R0 and turns by -90 degrees, so the text reads from
          ' bottom to top. RText is R0 with width and height swapped and centred on the new
          ' origin, so it covers the same area. For example, R0=(10,20,100,40) gives the origin
          ' (60,40) and RText=(-20,-50,40,100).
          If TextDrehen = True Then
            Dim M As Drawing2D.Matrix = New Drawing2D.Matrix
            Dim X As Single = R0.X + R0.Width / 2
            Dim Y As Single = R0.Y + R0.Height / 2
            M.Translate(X, Y)
            M.Rotate(-90)
            Graphics.Transform = M
            M.Dispose()
            RText = New RectangleF(-R0.Height / 2, -R0.Width / 2, R0.Height, R0.Width)
          End If

          Using SF As StringFormat = FMT
            ' A TextMode value other than these two cases draws no text.
            Select Case Me.TextMode
              Case Draw.TextMode.AtRectLocation
                Graphics.DrawString(Text, Font, BR, RText.Location, SF)
              Case Draw.TextMode.InLayoutRectangle
                Graphics.DrawString(Text, Font, BR, RText, SF)
            End Select
          End Using

          If TextDrehen = True Then
            ' Undoes the rotation so that the borders and any later drawing on this Graphics are
            ' not rotated.
            Graphics.ResetTransform()
          End If
        End If
      End Using

      ' A border needs a positive width, at least one side and a colour.
      If BorderWidth > 0 AndAlso BorderSide <> BorderSide.None AndAlso BorderColor <> Nothing Then
        Using Pen As Pen = New Pen(BorderColor, BorderWidth)
          Pen.DashStyle = DashStyle
          If DashPattern IsNot Nothing Then
            Pen.DashPattern = DashPattern
          End If
          Dim R As Rectangle = R0.ToR
          ' Each flag is tested on its own, so Left Or Bottom draws two separate lines.
          If (BorderSide And BorderSide.Left) = BorderSide.Left Then DrawLine(Graphics, Pen, R, BorderSide.Left)
          If (BorderSide And BorderSide.Right) = BorderSide.Right Then DrawLine(Graphics, Pen, R, BorderSide.Right)
          If (BorderSide And BorderSide.Top) = BorderSide.Top Then DrawLine(Graphics, Pen, R, BorderSide.Top)
          If (BorderSide And BorderSide.Bottom) = BorderSide.Bottom Then DrawLine(Graphics, Pen, R, BorderSide.Bottom)
        End Using
      End If

    End Sub

    ''' <summary>
    ''' Right and Bottom are X+Width and Y+Height, so for R=(10,20,100,40) the Top line runs from
    ''' (10,20) to (110,20). A value that matches none of the single-side cases leaves both points
    ''' at (0,0).
    ''' </summary>
    Private Sub DrawLine(GR As Graphics, Pen As Pen, R As Rectangle, BorderSide As BorderSide)
      Dim A As Point
      Dim E As Point
      Select Case BorderSide
        Case BorderSide.Top
          A.X = R.Left
          A.Y = R.Top
          E.X = R.Right
          E.Y = R.Top
        Case BorderSide.Left
          A.X = R.Left
          A.Y = R.Top
          E.X = R.Left
          E.Y = R.Bottom
        Case BorderSide.Right
          A.X = R.Right
          A.Y = R.Top
          E.X = R.Right
          E.Y = R.Bottom
        Case BorderSide.Bottom
          A.X = R.Left
          A.Y = R.Bottom
          E.X = R.Right
          E.Y = R.Bottom
        Case BorderSide.Left Or BorderSide.Top
      End Select
      GR.DrawLine(Pen, A, E)
    End Sub

    ''' <summary>
    ''' Builds an XRLabel that mirrors the GDI+ rendering, places it at R0 and adds it to the panel.
    ''' </summary>
    Public Overrides Sub To_XRPanel(XRPanel As DevExpress.XtraReports.UI.XRPanel, ControlName As String)
      Dim R0 As RectangleF = Rpix(XRPanel.Dpi, Rect_MM)

      Dim XRLabel As DevExpress.XtraReports.UI.XRLabel = New DevExpress.XtraReports.UI.XRLabel
      With XRLabel
        XRPanel.Controls.Add(XRLabel)

        If BackColor = Nothing Then
          .BackColor = Color.Transparent
        Else
          .BackColor = BackColor
        End If

        .BoundsF = R0
        .Name = ControlName

        .Text = Text
        ' The label is multi-line only when the trimmed text contains a carriage return.
        .Multiline = (TrimOk(Text).Contains(vbCr))
        .BorderWidth = BorderWidth
        .Borders = BorderSide
        .BorderColor = BorderColor
        .BorderDashStyle = Convert_DashStyle(DashStyle)

        ' Turning StylePriority off makes the values set here win over any report style.
        .StylePriority.UseBackColor = False
        .StylePriority.UseBorderColor = False
        .StylePriority.UseBorderDashStyle = False
        .StylePriority.UseBackColor = False

        ' Zero padding makes the text area match R0 exactly, as in To_Graphics.
        .Padding = New PaddingInfo(0, 0, 0, 0)
        .TextAlignment = Me.TextAlignment

        ' A fixed size keeps the label at R0 no matter how long the text is.
        .CanGrow = False
        .CanShrink = False

        If TrimOk(Text) <> "" Then
          .ForeColor = Color
          .Font = Font
          If Me.TextDrehen = True Then
            ' The report-side rotation for TextDrehen; it is applied only when there is text.
            XRLabel.Angle = 90
          End If
        End If

        .Visible = True
      End With
    End Sub

    ''' <summary>
    ''' DevExpress has no custom dash pattern, so Custom becomes Dash and DashPattern is not carried
    ''' over. Any style not listed becomes Solid.
    ''' </summary>
    Private Function Convert_DashStyle(From As DashStyle) As BorderDashStyle
      Select Case From
        Case Drawing2D.DashStyle.Solid : Return DevExpress.XtraPrinting.BorderDashStyle.Solid
        Case Drawing2D.DashStyle.Dash : Return DevExpress.XtraPrinting.BorderDashStyle.Dash
        Case Drawing2D.DashStyle.Dot : Return DevExpress.XtraPrinting.BorderDashStyle.Dot
        Case Drawing2D.DashStyle.DashDot : Return DevExpress.XtraPrinting.BorderDashStyle.DashDot
        Case Drawing2D.DashStyle.DashDotDot : Return DevExpress.XtraPrinting.BorderDashStyle.DashDotDot
        Case Drawing2D.DashStyle.Custom : Return DevExpress.XtraPrinting.BorderDashStyle.Dash
        Case Else : Return DevExpress.XtraPrinting.BorderDashStyle.Solid
      End Select
    End Function

    Public Overrides Function ToString() As String
      Return Rect_MM.ToString & "; " & Text
    End Function
  End Class

  ''' <summary>
  ''' A straight line between two points.
  ''' </summary>
  Public Class CLine
    Inherits CDrawObject

    Public P1 As PointF
    Public P2 As PointF
    Public Width_Pix As Integer

    Public Sub New()
    End Sub

    Public Overrides Sub To_Graphics(Graphics As Graphics)
      Using Pen As Pen = New Pen(Color, Width_Pix)
        Pen.DashStyle = DashStyle
        If DashPattern IsNot Nothing Then
          Pen.DashPattern = DashPattern
        End If
        ' Both end points are converted with the horizontal DPI.
        Dim A As PointF = Pix(Graphics.DpiX, P1)
        Dim E As PointF = Pix(Graphics.DpiX, P2)
        Graphics.DrawLine(Pen, A, E)
      End Using
    End Sub

    Public Overrides Sub To_XRPanel(XRPanel As DevExpress.XtraReports.UI.XRPanel, ControlName As String)
      Dim XRLine As DevExpress.XtraReports.UI.XRLine = New DevExpress.XtraReports.UI.XRLine
      ' C is the thickness of the band that bounds the report line.
      Dim C As Double = 5
      With XRLine
        XRPanel.Controls.Add(XRLine)

        Dim A As PointF = Pix(XRPanel.Dpi, P1)
        Dim E As PointF = Pix(XRPanel.Dpi, P2)
        Intern.Tools.mTools.Reihenfolge(A, E)
        Dim DX As Double = 0
        Dim DY As Double = 0
        Dim R As Double = 0

        ' Only equal Y values count as horizontal; every other line, diagonal ones included, is
        ' laid out as vertical.
        Dim HorV As Boolean = A.Y = E.Y

        If HorV Then
          DY = C
          R = DY / 2
        Else
          DX = C
          R = DX / 2
        End If

        ' The band extends R on each side of the start point. A horizontal line from (10,50) to
        ' (110,50) gives B=(7.5,47.5,100,5); a vertical line from (20,10) to (20,70) gives
        ' B=(17.5,7.5,5,60).
        Dim B As RectangleF = FktRectangleF.FromDoubles(A.X - R, A.Y - R, E.X - A.X + DX, E.Y - A.Y + DY)
        .BoundsF = B

        If HorV Then
          .LineDirection = LineDirection.Horizontal
        Else
          .LineDirection = LineDirection.Vertical
        End If
        .LineStyle = DashStyle.Solid
        .LineWidth = 1

        .ForeColor = Color
        .StylePriority.UseBackColor = False
        .StylePriority.UseBorderColor = False
        .StylePriority.UseBorderDashStyle = False
        .StylePriority.UseBackColor = False


        .CanGrow = False
        .CanShrink = False

        .BorderWidth = 0
        .Borders = BorderSide.None

        .Visible = True
      End With
    End Sub

    Public Overrides Function ToString() As String
      Return P1.ToString & "-" & P2.ToString
    End Function
  End Class

  ''' <summary>
  ''' A circle given by its centre and radius, with an optional fill and an optional outline.
  ''' </summary>
  Public Class CCircle
    Inherits CDrawObject

    Public Pcenter As PointF
    Public Radius As Double

    Public Width As Integer
    Public BorderColor As Color
    Public BorderWidth As Integer

    Public Sub New()
    End Sub

    Public Overrides Sub To_Graphics(Graphics As Graphics)
      ' The bounding square of the circle. Pcenter=(30,30) with Radius=10 gives (20,20,20,20).
      Dim RMM As RectangleF = FktRectangleF.FromDoubles(Pcenter.X - Radius, Pcenter.Y - Radius, 2 * Radius, 2 * Radius)

      ' Unlike the other shapes, this rectangle is converted from millimetres to pixels with
      ' Units.GraphicsUnitConverter, after SetGraphicsDpi has been given this Graphics.
      Units.GraphicsDpi.SetGraphicsDpi(Graphics)
      Dim R As RectangleF = Units.GraphicsUnitConverter.Convert_GraphicsUnit(RMM, GraphicsUnit.Millimeter, GraphicsUnit.Pixel)

      ' The base Color fills the circle; if Color is unset, only the outline can appear.
      If Color <> Nothing Then
        Using BR As SolidBrush = New SolidBrush(Color)
          Graphics.FillEllipse(BR, R)
        End Using
      End If

      If BorderWidth > 0 AndAlso BorderColor <> Nothing Then
        Using Pen As Pen = New Pen(BorderColor, BorderWidth)
          Pen.DashStyle = DashStyle
          If DashPattern IsNot Nothing Then
            Pen.DashPattern = DashPattern
          End If
          Graphics.DrawEllipse(Pen, R)
        End Using
      End If
    End Sub

    ''' <summary>
    ''' Maps to an XRShape: FillColor carries the fill and ForeColor the outline, and either becomes
    ''' transparent when unset. The control's own border is switched off so that only the shape's
    ''' outline shows.
    ''' </summary>
    Public Overrides Sub To_XRPanel(XRPanel As DevExpress.XtraReports.UI.XRPanel, ControlName As String)
      Dim XRShape As DevExpress.XtraReports.UI.XRShape = New DevExpress.XtraReports.UI.XRShape

      With XRShape
        XRPanel.Controls.Add(XRShape)
        .BackColor = Color.Transparent
        If Color = Nothing Then
          .FillColor = Color.Transparent
        Else
          .FillColor = Color
        End If

        If BorderColor = Nothing Then
          .ForeColor = Color.Transparent
        Else
          .ForeColor = BorderColor
        End If

        ' The same bounding square as in To_Graphics, but converted with Rpix and the panel DPI.
        Dim RMM As RectangleF = FktRectangleF.FromDoubles(Pcenter.X - Radius, Pcenter.Y - Radius, 2 * Radius, 2 * Radius)
        Dim R0 As RectangleF = Rpix(XRPanel.Dpi, RMM)
        .BoundsF = R0
        .Name = ControlName

        .BorderWidth = 0
        .Borders = BorderSide.None
        .BorderColor = Color.Transparent

        .StylePriority.UseBackColor = False
        .StylePriority.UseBorderColor = False
        .StylePriority.UseBorderDashStyle = False
        .StylePriority.UseBackColor = False

        .CanGrow = False
        .CanShrink = False

        .Visible = True
      End With

    End Sub

    Public Overrides Function ToString() As String
      Return "Pc=" & Pcenter.ToString & "; Radius=" & Radius
    End Function
  End Class

  ''' <summary>
  ''' A triangle from three points, filled with Color and drawn without an outline.
  ''' </summary>
  Public Class CPfeil
    Inherits CDrawObject

    Public P1_mm As PointF
    Public P2_mm As PointF
    Public P3_mm As PointF

    Public Sub New()
    End Sub

    Public Overrides Sub To_Graphics(Graphics As Graphics)
      ' Without a Color there is nothing to draw, because the triangle has no outline.
      If (Color = Nothing) Then Exit Sub

      Dim PsMM As PointF() = {P1_mm, P2_mm, P3_mm}
      Dim PsNPix As PointF() = PsPix(Graphics.DpiX, PsMM)

      Using BR As SolidBrush = New SolidBrush(Color)
        Graphics.FillPolygon(BR, PsNPix)
      End Using
    End Sub

    Public Overrides Sub To_XRPanel(XRPanel As DevExpress.XtraReports.UI.XRPanel, ControlName As String)
      Dim A As DevExpress.XtraReports.UI.XtraReportBase = XRPanel.Report

      Dim Pts_MM As PointF() = {P1_mm, P2_mm, P3_mm}
      Dim Pts_Pix As PointF() = PsPix(XRPanel.Dpi, Pts_MM)
      ' CP wraps the pixel points; the control's bounds are taken from CP.Hole_Extends.
      Dim CP As Helps.CPoints = New Helps.CPoints(Pts_Pix)

      Dim Polygon As xrPolygon = New xrPolygon(CP.Points)
      With Polygon
        XRPanel.Controls.Add(Polygon)

        Dim R0 As RectangleF = CP.Hole_Extends
        .BoundsF = R0

        ' ForeColor is the fill colour that the brick exporter reads.
        .ForeColor = Color

        .BackColor = Color.Transparent

        .StylePriority.UseBackColor = False
        .StylePriority.UseBorderColor = False
        .StylePriority.UseBorderDashStyle = False
        .StylePriority.UseBackColor = False

        .CanGrow = False
        .CanShrink = False

        .BorderWidth = 0
        .Borders = BorderSide.None

        .Visible = True
      End With
    End Sub

  End Class
End Namespace

Namespace Draw
  ''' <summary>
  ''' A report control that keeps the polygon's points in absolute panel pixels; its brick is
  ''' painted by xrPolygonBrickBrickExporter.
  ''' </summary>
  Public Class xrPolygon
    Inherits DevExpress.XtraReports.UI.XRControl
    Public Points_PIX As PointF()

    Public Sub New(Points_Pix As PointF())
      Me.Points_PIX = Points_Pix
    End Sub

    Protected Overrides Function CreateBrick(ByVal childrenBricks() As VisualBrick) As VisualBrick
      ' The brick gets this control as its owner, which lets the exporter reach Points_PIX and
      ' ForeColor.
      Return New xrPolygonBrick(Me)
    End Function

    Protected Overrides Sub PutStateToBrick(ByVal brick As VisualBrick, ByVal ps As DevExpress.XtraPrinting.PrintingSystemBase)
      MyBase.PutStateToBrick(brick, ps)
    End Sub
  End Class

  ''' <summary>
  ''' Paints an xrPolygonBrick by filling its polygon inside the rectangle that the printing system
  ''' gives it.
  ''' </summary>
  Public Class xrPolygonBrickBrickExporter
    Inherits DevExpress.XtraPrinting.BrickExporters.BrickExporter
    Public Sub New()
    End Sub
    Public Overrides Sub Draw(ByVal gr As Graphics, ByVal rect As RectangleF)
      Dim MyBrick As xrPolygonBrick = DirectCast(MyBase.Brick, xrPolygonBrick)
      Dim Poly As xrPolygon = DirectCast(MyBrick.BrickOwner, xrPolygon)
      ' ToArray works on a copy, so the moves below do not change the control's stored points.
      Dim CP As Helps.CPoints = New Helps.CPoints(Poly.Points_PIX.ToArray)
      With CP
        ' Makes the points relative to the control and then places them in rect. For example, the
        ' point (50,40) with bounds at (40,30) and rect at (100,200) ends up at (110,210).
        .DO_Move(-Poly.BoundsF.X, -Poly.BoundsF.Y)
        .DO_Move(rect.X, rect.Y)
      End With

      Using p As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        p.AddPolygon(CP.Points)
        p.CloseFigure()

        Using BR As SolidBrush = New SolidBrush(Poly.ForeColor)
          BR.Color = Poly.ForeColor
          gr.FillPath(BR, p)
        End Using
      End Using
    End Sub
  End Class

  ''' <summary>
  ''' The attribute is what links this brick type to its exporter, so Draw runs when the brick is
  ''' rendered.
  ''' </summary>
  <DevExpress.XtraPrinting.BrickExporters.BrickExporter(GetType(xrPolygonBrickBrickExporter))>
  Public Class xrPolygonBrick
    Inherits VisualBrick

    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(ByVal ibrick As DevExpress.XtraPrinting.IBrickOwner)
      MyBase.New(ibrick)
    End Sub
  End Class

End Namespace
