' Keeps the report designer's toolbar buttons and status captions in step with the current state.
' Button availability follows the selected table, table row or database subreport and whether the
' active design panel is usable. The report-info label shows either the loaded database record or
' the file of the current design panel, depending on the load/save target. Full paths of saved
' report files are added to the recent-files list.
Imports DevExpress.XtraReports.UI
Imports DorraLor.Extensions

Namespace DesignerDatabase
Partial Public Class UcReportDesignerDatabase
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    Private Sub EnablenButtonsLautSelection()
        ' Both table-border buttons need a whole table selected; the cell button below only needs
        ' a selected row.
        Dim SelTable As XRTable = GetSelectedTable
        Dim IsTableSelected As Boolean = (SelTable IsNot Nothing)
        btnRahmenTBGes.Enabled = IsTableSelected
        btnRahmenTBCells.Enabled = IsTableSelected

        Dim SelectedTableRow As XRTableRow = Me.SelectedTableRow
        btnTableCells.Enabled = (SelectedTableRow IsNot Nothing)

        Dim SelectedSubReport As Components.DatabaseSubreport = GetSelectedDbSubReport
        BtnGetDbSubReportSourceId.Enabled = (SelectedSubReport IsNot Nothing)
    End Sub

    Private Sub EnablenButtonsPanel()
        Dim IsPanelOk As Boolean = IsActiveDesignpanelOk
        btnTrImport.Enabled = IsPanelOk
        btnTrExport.Enabled = IsPanelOk
        btnTrXml.Enabled = IsPanelOk

    End Sub


    Private Sub SetCurrentDbReportInfo()
        Dim FoundReport As Boolean = False
        Dim wText As String = "kein Bericht geöffnet"
        ' The label falls back to the text in wText unless a branch sets FoundReport, so a
        ' database target with no loaded record and a file target with no panel both show the
        ' default text.
        Select Case LoadSaveTarget
            Case En.LoadSaveTarget.Database
                Dim drReports As Xpo.Daten.tbReports = _Current_DrReport
                If drReports IsNot Nothing Then
                    FoundReport = True
                    lblReportInfo.Caption = $"Bericht: {drReports.Caption}"
                    lblReportInfo.Enabled = True
                    lblReportInfo.Hint = drReports.GetTextTooltip
                End If

            Case En.LoadSaveTarget.File
                If Current_XRDesignPanel IsNot Nothing Then
                    Dim NewFile As String = Current_XRDesignPanel.FileName
                    ' An empty FileName means the panel's report was never saved or loaded from a
                    ' file, so the label is disabled with a different text.
                    If NewFile = "" Then
                        wText = "Bericht nicht gespeichert"

                    Else
                        FoundReport = True
                        Dim Name As String = System.IO.Path.GetFileName(NewFile)
                        ' The caption shows only the file name, and the hint carries the full
                        ' path.
                        lblReportInfo.Caption = $"Datei: {Name}, Bericht: {GetActiveReport.Name}"
                        lblReportInfo.Hint = NewFile
                        lblReportInfo.Enabled = True
                    End If
                End If
        End Select

        If FoundReport = False Then
            lblReportInfo.Caption = wText
            lblReportInfo.Enabled = False
            lblReportInfo.Hint = ""
        End If
    End Sub

    Private Sub DoSetTextSelectionZusatz()
        Dim s As String = "-"
        If Current_XRDesignPanel IsNot Nothing Then
            Dim c As Object() = Current_XRDesignPanel.GetSelectedComponents
            ' With no selection the count branch runs and shows "(0 Objekte)"; exactly one
            ' component shows its type name, e.g. "(XRLabel)".
            If c.Count = 1 Then
                s = $"({c(0).GetType.Name})"

            Else
                s = $"({c.Count} Objekte)"
            End If
        End If

        txtSelectionZusatz.Caption = s
    End Sub

    Friend Sub DoSetCurrentLastFile()
        ' A file is recorded only when files are the target, the recent-files button has a file
        ' name set, and the panel's path is not empty after "~" is expanded.
        If _LoadSaveTarget = En.LoadSaveTarget.File Then
            If BtnLastFiles.Filename <> "" Then
                If _Current_XRDesignPanel IsNot Nothing Then
                    Dim f As String = GetFullFilename(_Current_XRDesignPanel.FileName)
                    If f <> "" Then
                        BtnLastFiles.DoAddLastFile(f)
                    End If
                End If
            End If
        End If
    End Sub

    Private Function GetFullFilename(ByVal Filename As String) As String
        ' A leading ~ in a file name stands for the XtraReports storage root directory, so the
        ' recent-files list gets full paths. E.g. "~\a.repx" with root "C:\R" gives "C:\R\a.repx".
        Dim s As String = Filename.Ok
        If s.StartsWith("~", StringComparison.Ordinal) Then
            s = DevExpress.XtraReports.Configuration.Settings.Default.StorageOptions.RootDirectory & s.Substring(1)
        End If
        Return s
    End Function

#Region "Sub Definitionen fuer Designer und VS"

#End Region

End Class

End Namespace
