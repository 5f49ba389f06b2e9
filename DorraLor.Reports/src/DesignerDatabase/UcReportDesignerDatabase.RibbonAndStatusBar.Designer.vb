Namespace DesignerDatabase
Partial Class UcReportDesignerDatabase
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim XrDesignPanelListener1 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener2 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener3 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener4 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener5 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener6 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener7 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener8 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        Dim XrDesignPanelListener9 As DevExpress.XtraReports.UserDesigner.XRDesignPanelListener = New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener()
        '
        'PrintPreviewRibbonPageGroup5
        '
        Me.PrintPreviewRibbonPageGroup5.AllowTextClipping = False
        Me.PrintPreviewRibbonPageGroup5.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.PrintPreviewRibbonPageGroup5.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem12)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem13)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem14)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem22)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem15)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem17)
        Me.PrintPreviewRibbonPageGroup5.ItemLinks.Add(Me.PrintPreviewBarItem16)
        Me.PrintPreviewRibbonPageGroup5.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Zoom
        Me.PrintPreviewRibbonPageGroup5.Name = "PrintPreviewRibbonPageGroup5"
        Me.PrintPreviewRibbonPageGroup5.Text = "Zoom"
        '
        'PrintPreviewRibbonPageGroup6
        '
        Me.PrintPreviewRibbonPageGroup6.AllowTextClipping = False
        Me.PrintPreviewRibbonPageGroup6.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.PrintPreviewRibbonPageGroup6.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem23)
        Me.PrintPreviewRibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem24)
        Me.PrintPreviewRibbonPageGroup6.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Background
        Me.PrintPreviewRibbonPageGroup6.Name = "PrintPreviewRibbonPageGroup6"
        Me.PrintPreviewRibbonPageGroup6.Text = "Hintergrund"
        '
        'PrintPreviewRibbonPageGroup7
        '
        Me.PrintPreviewRibbonPageGroup7.AllowTextClipping = False
        Me.PrintPreviewRibbonPageGroup7.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.PrintPreviewRibbonPageGroup7.ContextSpecifier = Me.XrDesignRibbonController1
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem25)
        Me.PrintPreviewRibbonPageGroup7.ItemLinks.Add(Me.PrintPreviewBarItem26)
        Me.PrintPreviewRibbonPageGroup7.Kind = DevExpress.XtraPrinting.Preview.PrintPreviewRibbonPageGroupKind.Export
        Me.PrintPreviewRibbonPageGroup7.Name = "PrintPreviewRibbonPageGroup7"
        Me.PrintPreviewRibbonPageGroup7.Text = "Export"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.PrintPreviewBarItem27)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.State = DevExpress.XtraBars.Ribbon.RibbonPageGroupState.Expanded
        '
        'RibbonPage3
        '
        Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.XrDesignRibbonPageGroup9})
        Me.RibbonPage3.Name = "RibbonPage3"
        Me.RibbonPage3.Text = "HTML Ansicht"
        '
        'XrDesignRibbonPageGroup9
        '
        Me.XrDesignRibbonPageGroup9.AllowTextClipping = False
        Me.XrDesignRibbonPageGroup9.CaptionButtonVisible = DevExpress.Utils.DefaultBoolean.[False]
        Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem47)
        Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem48)
        Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem49, True)
        Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem50)
        Me.XrDesignRibbonPageGroup9.ItemLinks.Add(Me.CommandBarItem51, True)
        Me.XrDesignRibbonPageGroup9.Kind = DevExpress.XtraReports.UserDesigner.XRDesignRibbonPageGroupKind.HtmlNavigation
        Me.XrDesignRibbonPageGroup9.Name = "XrDesignRibbonPageGroup9"
        Me.XrDesignRibbonPageGroup9.Text = "Navigieren"
        '
        'pageRank
        '
        Me.pageRank.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup4})
        Me.pageRank.Name = "pageRank"
        Me.pageRank.Text = "Rank"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BtnTest)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "Rank-Tests"
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.lblReportInfo)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem1, True)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.txtSelectionZusatz)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.BarStaticItem1)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.ProgressBarEditItem1)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewBarItem52)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.PrintPreviewStaticItem2)
        Me.RibbonStatusBar1.ItemLinks.Add(Me.ZoomTrackBarEditItem1)
        Me.RibbonStatusBar1.Location = New System.Drawing.Point(0, 590)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        Me.RibbonStatusBar1.Size = New System.Drawing.Size(1266, 25)
        '
        'ReportDesigner1
        '
        Me.ReportDesigner1.ContainerControl = Me
        Me.ReportDesigner1.DataSourceWizardSettings.SqlWizardSettings.EnableCustomSql = True
        XrDesignPanelListener1.DesignControl = Me.XrDesignRibbonController1
        XrDesignPanelListener2.DesignControl = Me.XrDesignDockManager1
        XrDesignPanelListener3.DesignControl = Me.FieldListDockPanel1
        XrDesignPanelListener4.DesignControl = Me.PropertyGridDockPanel1
        XrDesignPanelListener5.DesignControl = Me.ReportExplorerDockPanel1
        XrDesignPanelListener6.DesignControl = Me.ReportGalleryDockPanel1
        XrDesignPanelListener7.DesignControl = Me.ToolBoxDockPanel1
        XrDesignPanelListener8.DesignControl = Me.GroupAndSortDockPanel1
        XrDesignPanelListener9.DesignControl = Me.ErrorListDockPanel1
        Me.ReportDesigner1.DesignPanelListeners.AddRange(New DevExpress.XtraReports.UserDesigner.XRDesignPanelListener() {XrDesignPanelListener1, XrDesignPanelListener2, XrDesignPanelListener3, XrDesignPanelListener4, XrDesignPanelListener5, XrDesignPanelListener6, XrDesignPanelListener7, XrDesignPanelListener8, XrDesignPanelListener9})
        Me.ReportDesigner1.Form = Nothing
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = "TEST"
        Me.LayProv.TagKennung = ""
        '
        'UcReportDesignerDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelContainer4)
        Me.Controls.Add(Me.ToolBoxDockPanel1)
        Me.Controls.Add(Me.panelContainer3)
        Me.Controls.Add(Me.panelContainer2)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.Name = "UcReportDesignerDatabase"
        Me.Size = New System.Drawing.Size(1266, 615)
        CType(Me.XrDesignRibbonController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RecentlyUsedItemsComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignRepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrDesignDockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelContainer2.ResumeLayout(False)
        Me.FieldListDockPanel1.ResumeLayout(False)
        Me.ReportExplorerDockPanel1.ResumeLayout(False)
        Me.panelContainer3.ResumeLayout(False)
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.TabPropGrid.ResumeLayout(False)
        Me.TabDxGrid.ResumeLayout(False)
        CType(Me.PgEigenschaftenDx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PropertyGridDockPanel1.ResumeLayout(False)
        Me.ReportGalleryDockPanel1.ResumeLayout(False)
        Me.ToolBoxDockPanel1.ResumeLayout(False)
        Me.panelContainer4.ResumeLayout(False)
        Me.GroupAndSortDockPanel1.ResumeLayout(False)
        Me.ErrorListDockPanel1.ResumeLayout(False)
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportDesigner1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
