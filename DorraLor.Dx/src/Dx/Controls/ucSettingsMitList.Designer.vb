Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSettingsMitList
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lacMain = New tLayoutControl()
        Me.SearchControl1 = New DevExpress.XtraEditors.SearchControl()
        Me.ListBoxControl1 = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblUe = New DevExpress.XtraEditors.LabelControl()
        Me.UcPropertyGridSaveClass1 = New DorraLor.WinForms.Controls.UcPropertyGridSaveClass()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciUe = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.AutoLay = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lacMain.SuspendLayout()
        CType(Me.SearchControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciUe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lacMain
        '
        Me.AutoLay.SetAutoLayout(Me.lacMain, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("Layout Liste mit Grid", True, CType(1, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum), "", True, False))
        Me.lacMain.Controls.Add(Me.SearchControl1)
        Me.lacMain.Controls.Add(Me.lblUe)
        Me.lacMain.Controls.Add(Me.ListBoxControl1)
        Me.lacMain.Controls.Add(Me.UcPropertyGridSaveClass1)
        Me.lacMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lacMain.Location = New System.Drawing.Point(0, 0)
        Me.lacMain.Name = "lacMain"
        Me.lacMain.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(310, 518, 600, 600)
        Me.lacMain.Root = Me.LayoutControlGroup1
        Me.lacMain.Size = New System.Drawing.Size(730, 360)
        Me.lacMain.TabIndex = 0
        Me.lacMain.Text = "TLayoutControl1"
        '
        'SearchControl1
        '
        Me.SearchControl1.Client = Me.ListBoxControl1
        Me.SearchControl1.Location = New System.Drawing.Point(2, 2)
        Me.SearchControl1.Name = "SearchControl1"
        Me.SearchControl1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Repository.ClearButton(), New DevExpress.XtraEditors.Repository.SearchButton()})
        Me.SearchControl1.Properties.Client = Me.ListBoxControl1
        Me.SearchControl1.Size = New System.Drawing.Size(216, 20)
        Me.SearchControl1.StyleController = Me.lacMain
        Me.SearchControl1.TabIndex = 0
        '
        'ListBoxControl1
        '
        Me.ListBoxControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.ListBoxControl1.Appearance.Options.UseFont = True
        Me.ListBoxControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListBoxControl1.ItemAutoHeight = True
        Me.ListBoxControl1.Location = New System.Drawing.Point(0, 24)
        Me.ListBoxControl1.Name = "ListBoxControl1"
        Me.ListBoxControl1.Size = New System.Drawing.Size(220, 336)
        Me.ListBoxControl1.StyleController = Me.lacMain
        Me.ListBoxControl1.TabIndex = 12
        '
        'lblUe
        '
        Me.lblUe.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblUe.Location = New System.Drawing.Point(228, 2)
        Me.lblUe.Name = "lblUe"
        Me.lblUe.Size = New System.Drawing.Size(500, 13)
        Me.lblUe.StyleController = Me.lacMain
        Me.lblUe.TabIndex = 13
        Me.lblUe.Text = "lblUe"
        '
        'UcPropertyGridSaveClass1
        '
        Me.UcPropertyGridSaveClass1.Action_MessageSaved = Nothing
        Me.UcPropertyGridSaveClass1.Action_QuerySave = Nothing
        Me.UcPropertyGridSaveClass1.Location = New System.Drawing.Point(226, 17)
        Me.UcPropertyGridSaveClass1.Name = "UcPropertyGridSaveClass1"
        Me.UcPropertyGridSaveClass1.ShowButtonText = True
        Me.UcPropertyGridSaveClass1.ShowMessageSaved = True
        Me.UcPropertyGridSaveClass1.Size = New System.Drawing.Size(504, 343)
        Me.UcPropertyGridSaveClass1.SplitterPositionOnStart = 200
        Me.UcPropertyGridSaveClass1.TabIndex = 4
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem2, Me.SplitterItem1, Me.LayoutControlItem1, Me.lciUe, Me.LayoutControlItem4})
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(730, 360)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.ListBoxControl1
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 24)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem2.Size = New System.Drawing.Size(220, 336)
        Me.LayoutControlItem2.Text = "Liste"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem2.TextVisible = False
        '
        'SplitterItem1
        '
        Me.SplitterItem1.AllowHotTrack = True
        Me.SplitterItem1.FixedStyle = DevExpress.XtraLayout.SplitterItemFixedStyles.LeftTop
        Me.SplitterItem1.Location = New System.Drawing.Point(220, 0)
        Me.SplitterItem1.Name = "SplitterItem1"
        Me.SplitterItem1.Size = New System.Drawing.Size(6, 360)
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.UcPropertyGridSaveClass1
        Me.LayoutControlItem1.Location = New System.Drawing.Point(226, 17)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlItem1.Size = New System.Drawing.Size(504, 343)
        Me.LayoutControlItem1.Text = "PropertyGrid"
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'lciUe
        '
        Me.lciUe.Control = Me.lblUe
        Me.lciUe.Location = New System.Drawing.Point(226, 0)
        Me.lciUe.Name = "lciUe"
        Me.lciUe.Size = New System.Drawing.Size(504, 17)
        Me.lciUe.Text = "Überschrift"
        Me.lciUe.TextSize = New System.Drawing.Size(0, 0)
        Me.lciUe.TextVisible = False
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.SearchControl1
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(220, 24)
        Me.LayoutControlItem4.Text = "Suchen:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem4.TextVisible = False
        '
        'AutoLay
        '
        Me.AutoLay.ContainerControl = Me
        Me.AutoLay.Tag = Nothing
        '
        'ucSettingsMitList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lacMain)
        Me.Name = "ucSettingsMitList"
        Me.Size = New System.Drawing.Size(730, 360)
        CType(Me.lacMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lacMain.ResumeLayout(False)
        CType(Me.SearchControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ListBoxControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciUe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AutoLay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lacMain As tLayoutControl
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents AutoLay As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents SplitterItem1 As DevExpress.XtraLayout.SplitterItem
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciUe As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Public WithEvents ListBoxControl1 As DevExpress.XtraEditors.ListBoxControl
    Public WithEvents UcPropertyGridSaveClass1 As WinForms.Controls.UcPropertyGridSaveClass
    Public WithEvents lblUe As DevExpress.XtraEditors.LabelControl
    Public WithEvents SearchControl1 As DevExpress.XtraEditors.SearchControl

End Class
End Namespace
