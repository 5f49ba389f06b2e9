Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ucSettingsFolders
    Inherits DorraLor.Dx.Controls.Base.ucBaseDx

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim EditorButtonImageOptions1 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions3 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions4 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions5 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject17 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject18 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject19 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject20 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions6 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject21 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject22 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject23 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject24 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.lac_Vars = New DorraLor.Dx.Controls.tLayoutControl()
        Me.LblCommonPaths = New DevExpress.XtraEditors.ListBoxControl()
        Me.FilenameINI = New DevExpress.XtraEditors.ButtonEdit()
        Me.FilenameConnections = New DevExpress.XtraEditors.ButtonEdit()
        Me.DirSys = New DevExpress.XtraEditors.ButtonEdit()
        Me.DirData = New DevExpress.XtraEditors.ButtonEdit()
        Me.DirBin = New DevExpress.XtraEditors.ButtonEdit()
        Me.DirAppData = New DevExpress.XtraEditors.ButtonEdit()
        Me.LayoutControlGroup2 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.TabbedControlGroup1 = New DevExpress.XtraLayout.TabbedControlGroup()
        Me.LayoutControlGroup3 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem3 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem6 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem4 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlItem5 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.lciFN_INI = New DevExpress.XtraLayout.LayoutControlItem()
        Me.LayoutControlGroup4 = New DevExpress.XtraLayout.LayoutControlGroup()
        Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
        Me.EmptySpaceItem1 = New DevExpress.XtraLayout.EmptySpaceItem()
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lac_Vars, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.lac_Vars.SuspendLayout()
        CType(Me.LblCommonPaths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilenameINI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilenameConnections.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirSys.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirData.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirBin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DirAppData.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lciFN_INI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LayoutControlGroup1
        '
        Me.LayoutControlGroup1.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlGroup1.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlGroup1.CustomizationFormText = "Root"
        Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup1.GroupBordersVisible = False
        Me.LayoutControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup1.Name = "Root"
        Me.LayoutControlGroup1.Size = New System.Drawing.Size(768, 502)
        Me.LayoutControlGroup1.TextVisible = False
        '
        'lac_Vars
        '
        Me.lac_Vars.Controls.Add(Me.LblCommonPaths)
        Me.lac_Vars.Controls.Add(Me.FilenameINI)
        Me.lac_Vars.Controls.Add(Me.FilenameConnections)
        Me.lac_Vars.Controls.Add(Me.DirSys)
        Me.lac_Vars.Controls.Add(Me.DirData)
        Me.lac_Vars.Controls.Add(Me.DirBin)
        Me.lac_Vars.Controls.Add(Me.DirAppData)
        Me.lac_Vars.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lac_Vars.Location = New System.Drawing.Point(0, 0)
        Me.lac_Vars.Name = "lac_Vars"
        Me.lac_Vars.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(370, 494, 549, 531)
        Me.lac_Vars.Root = Me.LayoutControlGroup2
        Me.lac_Vars.Size = New System.Drawing.Size(621, 317)
        Me.lac_Vars.TabIndex = 2
        Me.lac_Vars.Text = "LayoutControl1"
        '
        'LblCommonPaths
        '
        Me.LblCommonPaths.Location = New System.Drawing.Point(14, 36)
        Me.LblCommonPaths.Name = "LblCommonPaths"
        Me.LblCommonPaths.Size = New System.Drawing.Size(593, 267)
        Me.LblCommonPaths.StyleController = Me.lac_Vars
        Me.LblCommonPaths.TabIndex = 3
        '
        'FilenameINI
        '
        Me.FilenameINI.Location = New System.Drawing.Point(149, 140)
        Me.FilenameINI.Name = "FilenameINI"
        EditorButtonImageOptions1.Image = Global.DorraLor.My.Resources.Resources.document_16
        Me.FilenameINI.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions1, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "Verzeichnis öffnen", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.FilenameINI.Properties.ReadOnly = True
        Me.FilenameINI.Size = New System.Drawing.Size(458, 22)
        Me.FilenameINI.StyleController = Me.lac_Vars
        Me.FilenameINI.TabIndex = 7
        '
        'FilenameConnections
        '
        Me.FilenameConnections.Location = New System.Drawing.Point(149, 166)
        Me.FilenameConnections.Name = "FilenameConnections"
        EditorButtonImageOptions2.Image = Global.DorraLor.My.Resources.Resources.document_16
        Me.FilenameConnections.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "Verzeichnis öffnen", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.FilenameConnections.Properties.ReadOnly = True
        Me.FilenameConnections.Size = New System.Drawing.Size(458, 22)
        Me.FilenameConnections.StyleController = Me.lac_Vars
        Me.FilenameConnections.TabIndex = 6
        '
        'DirSys
        '
        Me.DirSys.Location = New System.Drawing.Point(149, 114)
        Me.DirSys.Name = "DirSys"
        EditorButtonImageOptions3.Image = Global.DorraLor.My.Resources.Resources.Folder_16
        Me.DirSys.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions3, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "Verzeichnis öffnen", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.DirSys.Properties.ReadOnly = True
        Me.DirSys.Size = New System.Drawing.Size(458, 22)
        Me.DirSys.StyleController = Me.lac_Vars
        Me.DirSys.TabIndex = 5
        '
        'DirData
        '
        Me.DirData.Location = New System.Drawing.Point(149, 88)
        Me.DirData.Name = "DirData"
        EditorButtonImageOptions4.Image = Global.DorraLor.My.Resources.Resources.Folder_16
        Me.DirData.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions4, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "Verzeichnis öffnen", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.DirData.Properties.ReadOnly = True
        Me.DirData.Size = New System.Drawing.Size(458, 22)
        Me.DirData.StyleController = Me.lac_Vars
        Me.DirData.TabIndex = 6
        '
        'DirBin
        '
        Me.DirBin.Location = New System.Drawing.Point(149, 36)
        Me.DirBin.Name = "DirBin"
        EditorButtonImageOptions5.Image = Global.DorraLor.My.Resources.Resources.Folder_16
        Me.DirBin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions5, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject17, SerializableAppearanceObject18, SerializableAppearanceObject19, SerializableAppearanceObject20, "Verzeichnis öffnen", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.DirBin.Properties.ReadOnly = True
        Me.DirBin.Size = New System.Drawing.Size(458, 22)
        Me.DirBin.StyleController = Me.lac_Vars
        Me.DirBin.TabIndex = 7
        '
        'DirAppData
        '
        Me.DirAppData.Location = New System.Drawing.Point(149, 62)
        Me.DirAppData.Name = "DirAppData"
        EditorButtonImageOptions6.Image = Global.DorraLor.My.Resources.Resources.Folder_16
        Me.DirAppData.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions6, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject21, SerializableAppearanceObject22, SerializableAppearanceObject23, SerializableAppearanceObject24, "Verzeichnis öffnen", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.DirAppData.Properties.ReadOnly = True
        Me.DirAppData.Size = New System.Drawing.Size(458, 22)
        Me.DirAppData.StyleController = Me.lac_Vars
        Me.DirAppData.TabIndex = 8
        '
        'LayoutControlGroup2
        '
        Me.LayoutControlGroup2.AppearanceItemCaption.Options.UseTextOptions = True
        Me.LayoutControlGroup2.AppearanceItemCaption.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LayoutControlGroup2.CustomizationFormText = "Root"
        Me.LayoutControlGroup2.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[True]
        Me.LayoutControlGroup2.GroupBordersVisible = False
        Me.LayoutControlGroup2.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.TabbedControlGroup1})
        Me.LayoutControlGroup2.Name = "Root"
        Me.LayoutControlGroup2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
        Me.LayoutControlGroup2.Size = New System.Drawing.Size(621, 317)
        Me.LayoutControlGroup2.TextVisible = False
        '
        'TabbedControlGroup1
        '
        Me.TabbedControlGroup1.Location = New System.Drawing.Point(0, 0)
        Me.TabbedControlGroup1.Name = "TabbedControlGroup1"
        Me.TabbedControlGroup1.SelectedTabPage = Me.LayoutControlGroup3
        Me.TabbedControlGroup1.Size = New System.Drawing.Size(621, 317)
        Me.TabbedControlGroup1.TabPages.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlGroup3, Me.LayoutControlGroup4})
        '
        'LayoutControlGroup3
        '
        Me.LayoutControlGroup3.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem3, Me.LayoutControlItem6, Me.LayoutControlItem2, Me.LayoutControlItem4, Me.LayoutControlItem5, Me.lciFN_INI, Me.EmptySpaceItem1})
        Me.LayoutControlGroup3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup3.Name = "LayoutControlGroup3"
        Me.LayoutControlGroup3.Size = New System.Drawing.Size(597, 271)
        Me.LayoutControlGroup3.Text = "Programm"
        '
        'LayoutControlItem3
        '
        Me.LayoutControlItem3.Control = Me.DirBin
        Me.LayoutControlItem3.CustomizationFormText = "Binaries ({BinPath}:"
        Me.LayoutControlItem3.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem3.Name = "LayoutControlItem3"
        Me.LayoutControlItem3.Size = New System.Drawing.Size(597, 26)
        Me.LayoutControlItem3.Text = "Binaries ({BinPath}:"
        Me.LayoutControlItem3.TextSize = New System.Drawing.Size(131, 13)
        '
        'LayoutControlItem6
        '
        Me.LayoutControlItem6.Control = Me.FilenameConnections
        Me.LayoutControlItem6.CustomizationFormText = "Verbindungen:"
        Me.LayoutControlItem6.Location = New System.Drawing.Point(0, 130)
        Me.LayoutControlItem6.Name = "LayoutControlItem6"
        Me.LayoutControlItem6.Size = New System.Drawing.Size(597, 26)
        Me.LayoutControlItem6.Text = "Verbindungen:"
        Me.LayoutControlItem6.TextSize = New System.Drawing.Size(131, 13)
        '
        'LayoutControlItem2
        '
        Me.LayoutControlItem2.Control = Me.DirAppData
        Me.LayoutControlItem2.CustomizationFormText = "Data ({AppDataPath}):"
        Me.LayoutControlItem2.Location = New System.Drawing.Point(0, 26)
        Me.LayoutControlItem2.Name = "LayoutControlItem2"
        Me.LayoutControlItem2.Size = New System.Drawing.Size(597, 26)
        Me.LayoutControlItem2.Text = "AppData ({AppDataPath}):"
        Me.LayoutControlItem2.TextSize = New System.Drawing.Size(131, 13)
        '
        'LayoutControlItem4
        '
        Me.LayoutControlItem4.Control = Me.DirData
        Me.LayoutControlItem4.CustomizationFormText = "Daten:"
        Me.LayoutControlItem4.Location = New System.Drawing.Point(0, 52)
        Me.LayoutControlItem4.Name = "LayoutControlItem4"
        Me.LayoutControlItem4.Size = New System.Drawing.Size(597, 26)
        Me.LayoutControlItem4.Text = "Daten:"
        Me.LayoutControlItem4.TextSize = New System.Drawing.Size(131, 13)
        '
        'LayoutControlItem5
        '
        Me.LayoutControlItem5.Control = Me.DirSys
        Me.LayoutControlItem5.CustomizationFormText = "Systemdaten:"
        Me.LayoutControlItem5.Location = New System.Drawing.Point(0, 78)
        Me.LayoutControlItem5.Name = "LayoutControlItem5"
        Me.LayoutControlItem5.Size = New System.Drawing.Size(597, 26)
        Me.LayoutControlItem5.Text = "Systemdaten:"
        Me.LayoutControlItem5.TextSize = New System.Drawing.Size(131, 13)
        '
        'lciFN_INI
        '
        Me.lciFN_INI.Control = Me.FilenameINI
        Me.lciFN_INI.Location = New System.Drawing.Point(0, 104)
        Me.lciFN_INI.Name = "lciFN_INI"
        Me.lciFN_INI.Size = New System.Drawing.Size(597, 26)
        Me.lciFN_INI.Text = "Ini-Datei:"
        Me.lciFN_INI.TextSize = New System.Drawing.Size(131, 13)
        '
        'LayoutControlGroup4
        '
        Me.LayoutControlGroup4.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1})
        Me.LayoutControlGroup4.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlGroup4.Name = "LayoutControlGroup4"
        Me.LayoutControlGroup4.Size = New System.Drawing.Size(597, 271)
        Me.LayoutControlGroup4.Text = "Computer"
        '
        'LayoutControlItem1
        '
        Me.LayoutControlItem1.Control = Me.LblCommonPaths
        Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
        Me.LayoutControlItem1.Name = "LayoutControlItem1"
        Me.LayoutControlItem1.Size = New System.Drawing.Size(597, 271)
        Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
        Me.LayoutControlItem1.TextVisible = False
        '
        'EmptySpaceItem1
        '
        Me.EmptySpaceItem1.AllowHotTrack = False
        Me.EmptySpaceItem1.Location = New System.Drawing.Point(0, 156)
        Me.EmptySpaceItem1.Name = "EmptySpaceItem1"
        Me.EmptySpaceItem1.Size = New System.Drawing.Size(597, 115)
        Me.EmptySpaceItem1.TextSize = New System.Drawing.Size(0, 0)
        '
        'ucSettingsFolders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lac_Vars)
        Me.Name = "ucSettingsFolders"
        Me.Size = New System.Drawing.Size(621, 317)
        CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lac_Vars, System.ComponentModel.ISupportInitialize).EndInit()
        Me.lac_Vars.ResumeLayout(False)
        CType(Me.LblCommonPaths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilenameINI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilenameConnections.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirSys.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirData.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirBin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DirAppData.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lciFN_INI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlGroup4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmptySpaceItem1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LayoutControlGroup2 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlGroup1 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents DirAppData As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents DirSys As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents DirData As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents DirBin As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FilenameConnections As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents FilenameINI As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents lac_Vars As tLayoutControl
    Friend WithEvents LblCommonPaths As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents TabbedControlGroup1 As DevExpress.XtraLayout.TabbedControlGroup
    Friend WithEvents LayoutControlGroup4 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem1 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlGroup3 As DevExpress.XtraLayout.LayoutControlGroup
    Friend WithEvents LayoutControlItem3 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem6 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem4 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents lciFN_INI As DevExpress.XtraLayout.LayoutControlItem
    Friend WithEvents EmptySpaceItem1 As DevExpress.XtraLayout.EmptySpaceItem
End Class
End Namespace
