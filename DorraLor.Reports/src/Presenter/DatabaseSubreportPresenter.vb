' Holds presenters for subreports. The base presenter builds the ordinary subreport brick. The
' design variant draws a bordered, centered text placeholder instead. For a DatabaseSubreport the
' placeholder shows the control name plus the database report's name or a status text, on one
' background color when the row exists and another when it does not. For other subreports it shows
' the localized report source and source url lines. The database lookup catches its own
' exceptions, so drawing the designer surface does not fail on database errors.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Localization
Imports DevExpress.Utils
Imports System.Drawing
Imports DorraLor.Reports.Components
Imports DevExpress.Data.Filtering
Imports DorraLor.Extensions

Namespace Presenter
Friend Class DatabaseSubreportPresenter
    Inherits DevExpress.XtraReports.Native.Presenters.ControlPresenter
    Protected ReadOnly Property Subreport() As XRSubreport
        Get
            ' Both constructors take an XRSubreport, so this cast holds for the control passed in.
            Return DirectCast(control, XRSubreport)
        End Get
    End Property
    Public Sub New(ByVal subreport As XRSubreport)
        MyBase.New(subreport)
    End Sub

    Public Overrides Function CreateBrick(ByVal childrenBricks() As VisualBrick) As VisualBrick
        Return New DevExpress.XtraReports.Native.Printing.SubreportBrick(Me.Subreport)
    End Function
End Class

Friend Class DatabaseSubreportPresenterDesign
    Inherits DatabaseSubreportPresenter

    ''' <summary>
    ''' Pairs the row, which is Nothing when absent, with the text shown in the placeholder.
    ''' </summary>
    Private Class DbReportInfo
        Public Property DbReport As Xpo.Daten.tbReports
        Public Property Info As String
    End Class

    Public Sub New(ByVal subreport As XRSubreport)
        MyBase.New(subreport)
    End Sub
    Public Overrides Function CreateBrick(ByVal childrenBricks() As VisualBrick) As VisualBrick
        Return New TextBrick()
    End Function
    Public Overrides Sub PutStateToBrick(ByVal Brick As VisualBrick, ByVal ps As PrintingSystemBase)
        ' Only TextBricks, as made by CreateBrick, are filled in.
        Dim tbrick = TryCast(Brick, TextBrick)
        If tbrick Is Nothing Then
            Return
        End If

        SetBrickAppearance(tbrick)

        ' A subreport of another type gets the error text when it has a name, then the report
        ' source info lines.
        Dim drSubR = TryCast(Me.Subreport, DatabaseSubreport)
        If drSubR Is Nothing Then
            If Not String.IsNullOrEmpty(Me.Subreport.Name) Then
                tbrick.Text += "Error -->" & String.Format(ReportLocalizer.GetString(ReportStringId.Msg_NameNotSpecified), Me.Subreport.Name)
            End If
            SetReportSourceInfo(tbrick)
            SetReportSourceUrlInfo(tbrick)
            Return
        End If

        ' Fixed background colors: the first when no row is found, the second when the row exists.
        Dim ColNotFound = Color.FromArgb(-4884)
        Dim ColFound = Color.FromArgb(-2031679)
        Dim csColor = ColNotFound
        Dim csText = $"{drSubR.Name}"
        Dim rst = GetDbReportInfo(drSubR.DatabaseReportId)
        csText.ThRef(rst.Info, ", ")
        If rst.DbReport IsNot Nothing Then
            csColor = ColFound
        End If
        tbrick.Text = csText
        tbrick.BackColor = csColor
        Return
    End Sub

    ''' <summary>
    ''' With no id it returns a hint and skips the query. A missing row gives "Report ungültig", a
    ''' found row gives its ReportName, and a failing lookup gives the exception message.
    ''' </summary>
    Private Function GetDbReportInfo(ByVal ReportSourceId As Nullable(Of Integer)) As DbReportInfo
        Dim res As New DbReportInfo
        If ReportSourceId.HasValue = False Then
            res.Info = "kein DatabaseReport zugewiesen"
            Return res
        End If
        Try
            Dim uow = FktSession.GetSessionReports
            ' Matches on the same Id column that ForceReportSource queries.
            Dim crit As New BinaryOperator("Id", ReportSourceId.Value)
            res.DbReport = uow.FindObject(Of Xpo.Daten.tbReports)(crit)
            If res.DbReport Is Nothing Then
                res.Info = "Report ungültig"
            Else
                res.Info = res.DbReport.ReportName
            End If
            Return res
        Catch ex As Exception
            res.Info = "Fehler: " + ex.Message
            Return res
        End Try
    End Function

    Private Sub SetReportSourceUrlInfo(ByVal textBrick As TextBrick)
        Dim properties = System.ComponentModel.TypeDescriptor.GetProperties(Me.Subreport)
        ' The line is added only when the component model exposes a ReportSourceUrl property.
        If properties("ReportSourceUrl") Is Nothing Then
            Return
        End If
        ' An empty url is shown as the localized default new-report name.
        Dim sourceName As Object = (If(String.IsNullOrEmpty(Me.Subreport.ReportSourceUrl), ReportLocalizer.GetString(ReportStringId.MenuCmd_NewReportDefault), Me.Subreport.ReportSourceUrl))
        textBrick.Text += String.Format(ReportLocalizer.GetString(ReportStringId.Msg_ReportSourcePresenter), sourceName)
    End Sub
    Private Sub SetReportSourceInfo(ByVal textBrick As TextBrick)
        Dim properties = System.ComponentModel.TypeDescriptor.GetProperties(Me.Subreport)
        If properties("ReportSource") Is Nothing Then
            Return
        End If
        ' Shows the source's type name, or a localized text when no source is set.
        Dim sourceName As Object = (If(Me.Subreport.ReportSource Is Nothing, ReportLocalizer.GetString(CType(1064, ReportStringId)), Me.Subreport.ReportSource.[GetType]().Name))
        textBrick.Text += String.Format(ReportLocalizer.GetString(ReportStringId.Msg_ReportSourceFormPresenter), sourceName)
    End Sub
    Private Shared Sub SetBrickAppearance(ByVal textBrick As TextBrick)
        If TypeOf textBrick.Style Is XRControlStyle Then
            ' The inherited font is reset before its style is copied.
            DirectCast(textBrick.Style, XRControlStyle).ResetFont()
        End If
        ' The copied style gets a light gray border on all four sides, 2 pixels of padding, a
        ' half-transparent gray background, ellipsis trimming and centered text.
        Dim brickStyle As New BrickStyle(textBrick.Style)
        brickStyle.Sides = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        brickStyle.BorderWidth = 1.0F

        brickStyle.BorderColor = Color.LightGray
        brickStyle.Padding = New PaddingInfo(2, 2, 2, 2, GraphicsDpi.Pixel)
        brickStyle.BackColor = Color.FromArgb(120, Color.LightGray)
        brickStyle.StringFormat = New BrickStringFormat(brickStyle.StringFormat, StringTrimming.EllipsisCharacter)
        brickStyle.SetAlignment(HorzAlignment.Center, VertAlignment.Center)
        textBrick.Style = brickStyle
    End Sub
End Class
End Namespace
