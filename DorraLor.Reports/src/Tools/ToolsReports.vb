' Shared report helpers for the designer and for reading data rows. They read field values from
' data rows and rows of the DevExpress data API, falling back to a default when a value is DBNull
' or Nothing. They also create new reports with A4, tenths-of-a-millimetre defaults and load
' report layouts from XML text. Further helpers set border sides on the tables selected in a
' design panel, list controls and components, and test whether a report is the root report.
' SetXtraReportsStorageRootDirectory sets the root that the designer expands a leading "~" in file
' names against.
Imports DevExpress.DataAccess.Sql.DataApi
Imports DevExpress.Utils.Serializing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports System.Reflection
Imports DorraLor.Extensions


Namespace Tools

    Public Module ToolsReports

        Function IsPreviewInDesigner(ByVal XrReport As XtraReport) As Boolean
            ' The answer comes only from the marker check in DesignerMarker; this module adds no
            ' logic of its own.
            Return Components.DesignerMarker.ReportHasDesignerMarker(XrReport)
        End Function

        ''' <summary>
        ''' Liefert Wert IRow 20200225
        ''' </summary>
        ''' <param name="Row"></param>
        ''' <param name="FN"></param>
        ''' <param name="Std_Null_or_Nothing"></param>
        ''' <returns></returns>
        Function GetBool(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Boolean = False) As Boolean
            Return GetValue(Of Boolean)(Row, FN, Std_Null_or_Nothing)
        End Function

        ''' <summary>
        ''' Liefert Wert IRow 20200225
        ''' </summary>
        ''' <param name="Row"></param>
        ''' <param name="FN"></param>
        ''' <param name="Std_Null_or_Nothing"></param>
        ''' <returns></returns>
        Function GetString(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As String = "") As String
            Return GetValue(Of String)(Row, FN, Std_Null_or_Nothing)
        End Function

        ''' <summary>
        ''' Liefert Wert row. 20200225
        ''' </summary>
        ''' <param name="Row"></param>
        ''' <param name="FN"></param>
        ''' <param name="Std_Null_or_Nothing"></param>
        ''' <returns></returns>
        Function GetDouble(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Double = 0) As Double
            Return GetValue(Of Double)(Row, FN, Std_Null_or_Nothing)
        End Function


        Function GetInteger(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Integer = 0) As Integer
            Return GetValue(Of Integer)(Row, FN, Std_Null_or_Nothing)
        End Function

        Function GetDate(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Date = Nothing) As Date
            Return GetValue(Of Date)(Row, FN, Std_Null_or_Nothing)
        End Function

        Function GetBlob(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Byte() = Nothing) As Byte()
            Return GetValue(Of Byte())(Row, FN, Std_Null_or_Nothing)
        End Function

        ''' <summary>
        ''' Liefer Wert aus einem Row. Wenn DbNull or Nothing dann Std_Null_or_Nothing. 20200225
        ''' </summary>
        ''' <typeparam name="T"></typeparam>
        ''' <param name="Row"></param>
        ''' <param name="FN"></param>
        ''' <param name="Std_Null_or_Nothing"></param>
        ''' <returns></returns>
        Function GetValue(Of T)(ByVal Row As IRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As T = Nothing) As Object
            ' The field is read as Object first so that DBNull can be detected before any
            ' conversion; DBNull or Nothing is then replaced by the caller's default.
            Dim val As Object = Row.GetValue(Of Object)(FN)
            If val.IsDbNullOrNothing Then val = Std_Null_or_Nothing
            ' The result is typed Object, so each typed wrapper above converts it to its own
            ' return type when it returns.
            Return val
        End Function

    End Module

    Public Class ToolsText

        ''' <summary>
        ''' Hängt einen Begriff an + Limter an
        ''' 20200207
        ''' </summary>
        ''' <param name="Text"></param>
        ''' <param name="TextDazu"></param>
        ''' <param name="Limiter"></param>
        ''' <returns></returns>
        Public Shared Function Th(ByVal Text As String, ByVal TextDazu As String, Optional ByVal Limiter As String = ", ") As String
            ' Only forwards to the extension of the same name with the same arguments, including
            ' the ", " default limiter.
            Return ExtensionsString.Th(Text, TextDazu, Limiter)
        End Function

        ''' <summary>
        ''' Hängt einen Begriff an + Limter an
        ''' 20200207
        ''' </summary>
        ''' <param name="Text"></param>
        ''' <param name="TextDazu"></param>
        ''' <param name="Limiter"></param>
        ''' <returns></returns>
        Public Shared Sub ThRef(ByRef Text As String, ByVal TextDazu As String, Optional ByVal Limiter As String = ", ")
            ' Text is passed ByRef, so the caller's variable is changed by the extension call.
            Extensions.ThRefContains(Text, TextDazu, Limiter)
        End Sub
    End Class


    Public Class ToolsDataRow


        ''' <summary>
        ''' Liefert Wert row. 20200223
        ''' </summary>
        ''' <param name="DR"></param>
        ''' <param name="FN"></param>
        ''' <param name="Std_Null_or_Nothing"></param>
        ''' <returns></returns>
        Public Shared Function GetRowBool(ByVal DR As DataRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Boolean = False) As Boolean
            ' Each of these wrappers reads the DataRowVersion.Default version of the field through
            ' the DataRow extensions and passes the default through unchanged.
            Return DR.GetBool(FN, Std_Null_or_Nothing, DataRowVersion.Default)
        End Function

        Public Shared Function GetRowString(ByVal DR As DataRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As String = "") As String
            Return DR.GetString(FN, Std_Null_or_Nothing, DataRowVersion.Default)
        End Function

        Public Shared Function GetRowDouble(ByVal DR As DataRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Double = 0) As Double
            Return DR.GetDouble(FN, Std_Null_or_Nothing, DataRowVersion.Default)
        End Function

        Public Shared Function GetRowInteger(ByVal DR As DataRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Integer = 0) As Integer
            Return DR.GetInt(FN, Std_Null_or_Nothing, DataRowVersion.Default)
        End Function
        Public Shared Function GetRowDate(ByVal DR As DataRow, ByVal FN As String, Optional ByVal Std_Null_or_Nothing As Date = Nothing) As Date
            Return DR.GetDate(FN, Std_Null_or_Nothing, DataRowVersion.Default)
        End Function


    End Class

    Public Class Reports

        ''' <summary>
        ''' Neuen Report erzeugen.
        ''' 20191021
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function CreateReport(ByVal SetDefaults As Boolean) As XtraReport
            Dim Args As New GlobalEvents.CreatingNewReportEventArgs
            ' Handlers of the global event can supply their own report in Args.Report. Only when
            ' none does is a plain XtraReport created.
            GlobalEvents.OnCreatingNewReport(Nothing, Args)
            If Args.Report Is Nothing Then
                Args.Report = New DevExpress.XtraReports.UI.XtraReport
                ' Defaults are applied only to the fallback report; a report supplied by a handler
                ' is returned as is, even when SetDefaults is True.
                If SetDefaults = True Then
                    SetDefaultToReport(Args.Report)
                End If
            End If
            Return Args.Report
        End Function

        Shared Function GetDefaultReport() As XtraReport
            Return CreateReport(True)
        End Function


        Public Shared Sub SetDefaultToReport(ByVal Report As XtraReport)
            With Report
                ' Detail-Band hinzufügen, ein DetailBand ist aber Probleme mit SubReport VerweisSuche
                Dim Detail As Band = XtraReportBase.CreateBand(BandKind.Detail)
                .Bands.Add(Detail)
                ' The band's Dpi is set to 254, the same as the report, so HeightF 254 is read in
                ' tenths of a millimetre, that is 25.4 mm.
                CType(Detail, XRControl).Dpi = 254.0!
                Detail.HeightF = 254

                Detail.Name = "Detail"

                .BorderColor = System.Drawing.Color.FromArgb(64, 64, 64)
                .ForeColor = System.Drawing.Color.DarkGray
                ' 254 dots per inch equals tenths of a millimetre (25.4 mm per inch), matching
                ' ReportUnit.TenthsOfAMillimeter below.
                CType(Report, XRControl).Dpi = 254.0!

                ' In tenths of a millimetre these are a 25 mm left margin and 10 mm on the other
                ' sides, on a 210 x 297 mm A4 page with a 2.5 mm snap grid.
                .Margins = New System.Drawing.Printing.Margins(250, 100, 100, 100)
                .PageHeight = 2970
                .PageWidth = 2100
                .PaperKind = System.Drawing.Printing.PaperKind.A4
                .ReportUnit = ReportUnit.TenthsOfAMillimeter
                .SnapGridSize = 25.0!
                .ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
            End With
        End Sub

        Public Shared Sub SetXtraReportsStorageRootDirectory(ByVal RootDirectory As String)
            ' This is the directory that GetFullFilename in the designer puts in place of a
            ' leading "~".
            DevExpress.XtraReports.Configuration.Settings.Default.StorageOptions.RootDirectory = RootDirectory
        End Sub

        Public Overloads Shared Function GetAllControls(ByVal C As XRControl, SubControls As Boolean) As List(Of XRControl)
            ' These overloads only forward to FktReports, which does the work of collecting
            ' controls and components.
            Return FktReports.GetAllControls(C, SubControls)
        End Function

        Public Overloads Shared Function GetAllControls(Of tControl As XRControl)(ByVal C As XRControl, SubControls As Boolean) As List(Of tControl)
            Return FktReports.GetAllControls(Of tControl)(C, SubControls)
        End Function

        Public Overloads Shared Function GetAllComponents(ByVal Report As XtraReport, ByVal tComponent As Type) As List(Of ComponentModel.IComponent)
            Return FktReports.GetAllComponents(Report, tComponent)
        End Function

        Public Overloads Shared Function GetAllComponents(Of tComponent As ComponentModel.IComponent)(ByVal Report As XtraReport) As List(Of tComponent)
            Return FktReports.GetAllComponents(Of tComponent)(Report)
        End Function

        ''' <summary>
        ''' Rahmen für alle Selektierten Tabellen setzen.
        ''' 20190927
        ''' </summary>
        ''' <param name="Panel"></param>
        Public Shared Sub DO_RahmenTBGesamt(ByVal Panel As DevExpress.XtraReports.UserDesigner.XRDesignPanel)
            If Panel Is Nothing Then Exit Sub
            ' The table list is built from the panel's selected components, so the borders apply
            ' to every selected table at once.
            Dim lTables As List(Of XRTable) = Fkt.Reports.Tables.mFktReportsTables.GetTablesInList(Panel.GetSelectedComponents)
            For Each XRTb As XRTable In lTables
                Dim iRowLast = XRTb.Rows.Count - 1
                For iRow = 0 To iRowLast
                    Dim XRTbRow As XRTableRow = XRTb.Rows(iRow)
                    ' The right edge is taken from each row's own cell count, so rows with
                    ' different numbers of cells still close on their last cell.
                    For iCell = 0 To XRTbRow.Cells.Count - 1
                        ' Only the outer edge is set. In a 2 x 3 table, cell (0,0) gets Top|Left,
                        ' (0,1) Top, (0,2) Top|Right, and (1,1) Bottom. A one-row table gives
                        ' Top|Bottom for every cell, and inner cells are passed BorderSide.None.
                        Dim bs As BorderSide = BorderSide.None

                        'Erste Zeile = oberer Rand
                        If iRow = 0 Then bs = bs Or BorderSide.Top

                        'Letzte Zeile = unterer Rand
                        If iRow = iRowLast Then bs = bs Or BorderSide.Bottom

                        Dim bc As BorderSide = BorderSide.None

                        'Linke Zelle Rand links
                        If iCell = 0 Then bc = bc Or BorderSide.Left

                        'Rechte Zelle Rand rechts
                        If iCell = XRTbRow.Cells.Count - 1 Then bc = bc Or BorderSide.Right

                        Dim b As BorderSide = bs Or bc
                        Fkt.Reports.Tables.mFktReportsTables.Setze_BorderSide_Cell(XRTbRow.Cells(iCell), b, En.TypBorderSet.Setzen)
                    Next
                Next
            Next

            ' Marking the report Changed lets the designer treat the edit as unsaved, and Refresh
            ' redraws the new borders.
            Panel.ReportState = DevExpress.XtraReports.UserDesigner.ReportState.Changed
            Panel.Refresh()
        End Sub


        ''' <summary>
        ''' Rahmen für alle Selektierten Tabellen setzen.
        ''' 20190927
        ''' </summary>
        ''' <param name="Panel"></param>
        Public Shared Sub DO_RahmenTBCells(ByVal Panel As DevExpress.XtraReports.UserDesigner.XRDesignPanel)
            If Panel Is Nothing Then Exit Sub
            Dim lTables As List(Of XRTable) = Fkt.Reports.Tables.mFktReportsTables.GetTablesInList(Panel.GetSelectedComponents)
            For Each XRTb As XRTable In lTables
                Dim iRowLast = XRTb.Rows.Count - 1
                For iRow = 0 To iRowLast
                    Dim XRTbRow As XRTableRow = XRTb.Rows(iRow)
                    For iCell = 0 To XRTbRow.Cells.Count - 1
                        ' Every cell gets Top and Left, and only the last row adds Bottom and the
                        ' last cell adds Right. Each inner edge is therefore set on one cell only,
                        ' giving a full grid. In a 2 x 2 table, (0,0) gets Top|Left, (0,1)
                        ' Top|Left|Right, (1,0) Top|Left|Bottom and (1,1) all four sides.
                        Dim bs As BorderSide = BorderSide.Top

                        'Letzte Zeile = unterer Rand
                        If iRow = iRowLast Then bs = bs Or BorderSide.Bottom

                        Dim bc As BorderSide = BorderSide.Left

                        'Rechte Zelle Rand rechts
                        If iCell = XRTbRow.Cells.Count - 1 Then bc = bc Or BorderSide.Right

                        Dim b As BorderSide = bs Or bc
                        Fkt.Reports.Tables.mFktReportsTables.Setze_BorderSide_Cell(XRTbRow.Cells(iCell), b, En.TypBorderSet.Setzen)
                    Next
                Next
            Next

            Panel.ReportState = DevExpress.XtraReports.UserDesigner.ReportState.Changed
            Panel.Refresh()
        End Sub

        Public Shared Function GetXtraReportFromRow(ByVal DrReport As Xpo.Daten.tbReports) As XtraReport
            Dim Report As XtraReport = Nothing
            Try
                ' An empty layout gives Nothing without parsing. Any exception, including a
                ' Nothing record or an unreadable layout, also gives Nothing.
                If DrReport.ReportLayoutXml <> "" Then
                    Using sr As IO.MemoryStream = DorraLor.FktBlob.Text_To_Stream(DrReport.ReportLayoutXml)
                        Report = XtraReport.FromXmlStream(sr, True)
                    End Using
                End If

            Catch ex As Exception
                Return Nothing
            End Try

            Return Report
        End Function

        ''' <summary>
        ''' Bestimme Root Report
        ''' </summary>
        ''' <param name="XrReport"></param>
        ''' <remarks>20200224</remarks>
        Public Shared Function IsRootReport(ByVal XrReport As XtraReport) As Boolean
            If XrReport IsNot Nothing Then
                ' A report that is its own root, or has no root at all, counts as root. A
                ' subreport whose RootReport is another report gives False, and a Nothing argument
                ' gives False.
                If XrReport Is XrReport.RootReport Or XrReport.RootReport Is Nothing Then
                    Return True
                End If
            End If
            Return False
        End Function


        ''' <summary>
        ''' Fehler Abfahgen.
        ''' </summary>
        ''' <param name="ReportLayoutXml"></param>
        ''' <param name="ModeError"></param>
        ''' <remarks></remarks>
        Public Shared Function GetXtraReportFromXml(ByVal ReportLayoutXml As String, ModeError As DorraLor.En.ModeError) As XtraReport
            Try
                Using ms As IO.MemoryStream = DorraLor.FktBlob.Text_To_Stream(ReportLayoutXml)
                    ' Returning inside Using still disposes the stream before the report is handed
                    ' back.
                    Return XtraReport.FromXmlStream(ms, True)
                End Using

            Catch ex As Exception
                ' ModeError decides the outcome of a failed load: rethrow the original exception,
                ' return Nothing, or return a new report with the defaults from
                ' SetDefaultToReport. CreateDefault does not raise the creating-report event that
                ' CreateReport uses.
                If ModeError = DorraLor.En.ModeError.ExceptionThro Then
                    Throw
                ElseIf ModeError = DorraLor.En.ModeError.Std_Null_or_Nothing Then
                    Return Nothing
                ElseIf ModeError = DorraLor.En.ModeError.CreateDefault Then
                    Dim xtr As New XtraReport
                    SetDefaultToReport(xtr)
                    Return xtr
                End If
            End Try
            ' This line is reached only when loading failed and ModeError matched none of the
            ' three cases.
            Return Nothing
        End Function


    End Class

End Namespace
