Imports DorraLor.Reports.DesignerDatabase

Namespace DesignerDatabase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fReportDesignerFile
    Inherits DorraLor.Dx.Forms.fBaseDx

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DesignRepositoryItemComboBox1 As DevExpress.XtraReports.UserDesigner.DesignRepositoryItemComboBox = New DevExpress.XtraReports.UserDesigner.DesignRepositoryItemComboBox()
        Dim RecentlyUsedItemsComboBox1 As DevExpress.XtraReports.UserDesigner.RecentlyUsedItemsComboBox = New DevExpress.XtraReports.UserDesigner.RecentlyUsedItemsComboBox()
        Dim RepositoryItemProgressBar1 As DevExpress.XtraEditors.Repository.RepositoryItemProgressBar = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Dim RepositoryItemZoomTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fReportDesignerFile))
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.UcReportDesignerDatabase1 = New DorraLor.Reports.DesignerDatabase.UcReportDesignerDatabase()
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DesignRepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RecentlyUsedItemsComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = "TEST"
        Me.LayProv.TagKennung = ""
        '
        'DesignRepositoryItemComboBox1
        '
        DesignRepositoryItemComboBox1.AutoComplete = False
        DesignRepositoryItemComboBox1.AutoHeight = False
        DesignRepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        DesignRepositoryItemComboBox1.DropDownRows = 16
        DesignRepositoryItemComboBox1.Items.AddRange(New Object() {CType(8, Byte), CType(9, Byte), CType(10, Byte), CType(11, Byte), CType(12, Byte), CType(14, Byte), CType(16, Byte), CType(18, Byte), CType(20, Byte), CType(22, Byte), CType(24, Byte), CType(26, Byte), CType(28, Byte), CType(36, Byte), CType(48, Byte), CType(72, Byte)})
        DesignRepositoryItemComboBox1.Name = "DesignRepositoryItemComboBox1"
        Me.UcReportDesignerDatabase1.DesignRepositoryItemComboBox1 = DesignRepositoryItemComboBox1
        Me.UcReportDesignerDatabase1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcReportDesignerDatabase1.LoadSaveTarget = DorraLor.Reports.En.LoadSaveTarget.File
        Me.UcReportDesignerDatabase1.Location = New System.Drawing.Point(0, 0)
        Me.UcReportDesignerDatabase1.Name = "UcReportDesignerDatabase1"
        Me.UcReportDesignerDatabase1.PrintPreviewBarItem10 = Nothing
        Me.UcReportDesignerDatabase1.PrintPreviewBarItem6 = Nothing
        RecentlyUsedItemsComboBox1.AppearanceDropDown.Font = New System.Drawing.Font("Tahoma", 11.25!)
        RecentlyUsedItemsComboBox1.AppearanceDropDown.Options.UseFont = True
        RecentlyUsedItemsComboBox1.AutoHeight = False
        RecentlyUsedItemsComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RecentlyUsedItemsComboBox1.DropDownRows = 12
        RecentlyUsedItemsComboBox1.Name = "RecentlyUsedItemsComboBox1"
        Me.UcReportDesignerDatabase1.RecentlyUsedItemsComboBox1 = RecentlyUsedItemsComboBox1
        RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        Me.UcReportDesignerDatabase1.RepositoryItemProgressBar1 = RepositoryItemProgressBar1
        RepositoryItemZoomTrackBar1.Alignment = DevExpress.Utils.VertAlignment.Center
        RepositoryItemZoomTrackBar1.AllowFocused = False
        RepositoryItemZoomTrackBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        RepositoryItemZoomTrackBar1.Maximum = 180
        RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.UcReportDesignerDatabase1.RepositoryItemZoomTrackBar1 = RepositoryItemZoomTrackBar1
        Me.UcReportDesignerDatabase1.Size = New System.Drawing.Size(953, 450)
        Me.UcReportDesignerDatabase1.TabIndex = 0
        '
        'fReportDesignerFile
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("fReportDesignerFile", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.Name, "", True, False))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 450)
        Me.Controls.Add(Me.UcReportDesignerDatabase1)
        Me.IconOptions.Icon = CType(resources.GetObject("fReportDesignerFile.IconOptions.Icon"), System.Drawing.Icon)
        Me.Name = "fReportDesignerFile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Designer-DatabaseReports"
        CType(Me.LayProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DesignRepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RecentlyUsedItemsComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Public WithEvents UcReportDesignerDatabase1 As UcReportDesignerDatabase
End Class
End Namespace
