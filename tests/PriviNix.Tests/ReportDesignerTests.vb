Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports DevExpress.XtraReports.UI
Imports DorraLor.Reports.DesignerDatabase
Imports PriviNix
Imports Xunit

''' <summary>Job 16: reports made in the report designer, saved to a file or to the program's database and opened again.</summary>
Partial Public Class ProjectJobsTests

    ''' <summary>Adds a label from the designer's toolbox (double-click) and types its text, as in the property grid.</summary>
    Private Shared Sub AddLabel(F As Form, Designer As UcReportDesignerDatabase, Text$)
        Dim Box = AllControls(F).OfType(Of ListBox).Single
        Box.SelectedIndex = Box.FindStringExact("XRLabel")
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
        Dim Label = Designer.GetActivePanel.GetSelectedComponents.Single
        TypeDescriptor.GetProperties(Label)("Text").SetValue(Label, Text)
    End Sub
    Private Shared Function Labels(Report As XtraReport) As String()
        Return Report.Bands.SelectMany(Function(b) b.Controls.OfType(Of XRLabel)).Select(Function(l) l.Text).ToArray
    End Function

    <Fact>
    Public Sub ReportMadeInTheFileDesignerIsSavedToAFileAndOpensAgainFromTheLastFiles()
        Dim Repx = Path.Combine(Dir, "Liste.repx"), Reopened As String() = Nothing
        Using Main = Start()
            Run(Main, "Berichte", "Designer (Datei)",
                Sub(F)
                    Press(F, "BtnNewReport")
                    AddLabel(F, DirectCast(F, fReportDesignerFile).UcReportDesignerDatabase1, "Zuschnittliste")
                    FrameworkDxTests.WhenShown(Function(d) d.Modal AndAlso d IsNot F, Sub(d) FileDialog(d, Repx, "Save"))
                    Press(F, "BtnSave")
                End Sub)
            Run(Main, "Berichte", "Designer (Datei)",
                Sub(F)
                    Dim Last = DirectCast(AllControls(F).OfType(Of ToolStrip).SelectMany(Function(s) s.Items.Cast(Of ToolStripItem)).First(Function(i) i.Name = "BtnLastFiles"), ToolStripDropDownItem)
                    Last.ShowDropDown()
                    Last.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text.EndsWith(Repx)).PerformClick()
                    Reopened = Labels(DirectCast(F, fReportDesignerFile).UcReportDesignerDatabase1.GetActiveReport)
                End Sub)
        End Using
        Assert.Empty(Errors)
        Assert.True(File.Exists(Repx))
        Assert.Equal({"Zuschnittliste"}, Reopened)
    End Sub

    <Fact>
    Public Sub ReportMadeInTheDatabaseDesignerIsSavedInItsRowAndOpensAgain()
        Dim Reopened As String() = Nothing
        Using Main = Start()
            Run(Main, "Berichte", "Designer (Datenbank)",
                Sub(F)
                    Dim Designer = DirectCast(F, fReportDesignerDatabase).UcDesigner1, Reports = Designer.UcReports1
                    Press(Designer.UcReportGroups1, "BtnAddNew")
                    Press(Reports, "BtnAddNew")
                    Edit(Reports, "ReportName", "Zuschnitte")
                    Press(Reports, "Edit")
                    AddLabel(F, Designer.UcReportDesignerDatabase1, "Zuschnittliste")
                    Press(F, "BtnSave")
                End Sub)
            Run(Main, "Berichte", "Designer (Datenbank)",
                Sub(F)
                    Dim Designer = DirectCast(F, fReportDesignerDatabase).UcDesigner1
                    Press(Designer.UcReports1, "Edit")
                    Reopened = Labels(Designer.UcReportDesignerDatabase1.GetActiveReport)
                End Sub)
        End Using
        Assert.Empty(Errors)
        Assert.Equal({"Zuschnittliste"}, Reopened)
        Dim Row = New DevExpress.Xpo.XPCollection(Of Global.DorraLor.Xpo.Daten.tbReports)(New ProgramDatabase(Path.Combine(Dir, "PriviNix.sqlite")).Session).Single
        Assert.Equal("Zuschnitte", Row.ReportName)
        Assert.Equal({"Zuschnittliste"}, Labels(Global.DorraLor.Reports.Tools.Reports.GetXtraReportFromXml(Row.ReportLayoutXml, Global.DorraLor.En.ModeError.ThrowError)))
    End Sub
End Class
