Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Controls.Base
Imports DevExpress.XtraLayout

Namespace Dx.Controls
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
	Partial Class ucListAndEditorBase
		Inherits DorraLor.Dx.Controls.Base.ucBaseDx

		'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
		Private Sub InitializeComponent()
			Me.components = New System.ComponentModel.Container()
			Me.LacListAndEditors = New DorraLor.Dx.Controls.tLayoutControl()
			Me.ucEditorBase1 = New DorraLor.Dx.Controls.ucEditorBase()
			Me.ucListBase1 = New DorraLor.Dx.Controls.ucListBase()
			Me.LayoutControlGroup1 = New DevExpress.XtraLayout.LayoutControlGroup()
			Me.LayoutControlItem1 = New DevExpress.XtraLayout.LayoutControlItem()
			Me.LayoutControlItem2 = New DevExpress.XtraLayout.LayoutControlItem()
			Me.SplitterItem1 = New DevExpress.XtraLayout.SplitterItem()
			Me.AutoLayoutProviderDx1 = New DorraLor.Dx.Components.AutoLayoutProviderDx()
			CType(Me.LacListAndEditors, System.ComponentModel.ISupportInitialize).BeginInit()
			Me.LacListAndEditors.SuspendLayout()
			CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
			CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).BeginInit()
			CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).BeginInit()
			CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).BeginInit()
			CType(Me.AutoLayoutProviderDx1, System.ComponentModel.ISupportInitialize).BeginInit()
			Me.SuspendLayout()
			'
			'LacListAndEditors
			'
			Me.AutoLayoutProviderDx1.SetAutoLayout(Me.LacListAndEditors, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("LacListAndEditors", True, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.ControlNames, "", True, False))
			Me.LacListAndEditors.Controls.Add(Me.ucEditorBase1)
			Me.LacListAndEditors.Controls.Add(Me.ucListBase1)
			Me.LacListAndEditors.Cursor = System.Windows.Forms.Cursors.Default
			Me.LacListAndEditors.Dock = System.Windows.Forms.DockStyle.Fill
			Me.LacListAndEditors.Location = New System.Drawing.Point(0, 0)
			Me.LacListAndEditors.Name = "LacListAndEditors"
			Me.LacListAndEditors.OptionsCustomizationForm.DesignTimeCustomizationFormPositionAndSize = New System.Drawing.Rectangle(416, 517, 600, 528)
			Me.LacListAndEditors.Root = Me.LayoutControlGroup1
			Me.LacListAndEditors.Size = New System.Drawing.Size(695, 445)
			Me.LacListAndEditors.TabIndex = 3
			Me.LacListAndEditors.Text = "TLayoutControl1"
			'
			'ucEditorBase1
			'
			Me.ucEditorBase1.Location = New System.Drawing.Point(356, 0)
			Me.ucEditorBase1.MasterRowTypeName = ""
			Me.ucEditorBase1.Name = "ucEditorBase1"
			Me.ucEditorBase1.RowTypeName = ""
			Me.ucEditorBase1.Size = New System.Drawing.Size(339, 445)
			Me.ucEditorBase1.TabIndex = 5
			'
			'ucListBase1
			'
			Me.ucListBase1.AllowAddRows = True
			Me.ucListBase1.AllowDeleleRows = True
			Me.ucListBase1.Location = New System.Drawing.Point(0, 0)
			Me.ucListBase1.MasterRowTypeName = ""
			Me.ucListBase1.Name = "ucListBase1"
			Me.ucListBase1.RowTypeName = ""
			Me.ucListBase1.Size = New System.Drawing.Size(350, 445)
			Me.ucListBase1.TabIndex = 4
			'
			'LayoutControlGroup1
			'
			Me.LayoutControlGroup1.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.[False]
			Me.LayoutControlGroup1.GroupBordersVisible = False
			Me.LayoutControlGroup1.Items.AddRange(New DevExpress.XtraLayout.BaseLayoutItem() {Me.LayoutControlItem1, Me.LayoutControlItem2, Me.SplitterItem1})
			Me.LayoutControlGroup1.Name = "Root"
			Me.LayoutControlGroup1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
			Me.LayoutControlGroup1.Size = New System.Drawing.Size(695, 445)
			Me.LayoutControlGroup1.TextVisible = False
			'
			'LayoutControlItem1
			'
			Me.LayoutControlItem1.Control = Me.ucListBase1
			Me.LayoutControlItem1.Location = New System.Drawing.Point(0, 0)
			Me.LayoutControlItem1.Name = "LayoutControlItem1"
			Me.LayoutControlItem1.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
			Me.LayoutControlItem1.Size = New System.Drawing.Size(350, 445)
			Me.LayoutControlItem1.Text = "Liste"
			Me.LayoutControlItem1.TextSize = New System.Drawing.Size(0, 0)
			Me.LayoutControlItem1.TextVisible = False
			'
			'LayoutControlItem2
			'
			Me.LayoutControlItem2.Control = Me.ucEditorBase1
			Me.LayoutControlItem2.Location = New System.Drawing.Point(356, 0)
			Me.LayoutControlItem2.Name = "LayoutControlItem2"
			Me.LayoutControlItem2.Padding = New DevExpress.XtraLayout.Utils.Padding(0, 0, 0, 0)
			Me.LayoutControlItem2.Size = New System.Drawing.Size(339, 445)
			Me.LayoutControlItem2.Text = "Editors"
			Me.LayoutControlItem2.TextSize = New System.Drawing.Size(0, 0)
			Me.LayoutControlItem2.TextVisible = False
			'
			'SplitterItem1
			'
			Me.SplitterItem1.AllowHotTrack = True
			Me.SplitterItem1.Inverted = True
			Me.SplitterItem1.IsCollapsible = DevExpress.Utils.DefaultBoolean.[False]
			Me.SplitterItem1.Location = New System.Drawing.Point(350, 0)
			Me.SplitterItem1.Name = "SplitterItem1"
			Me.SplitterItem1.Size = New System.Drawing.Size(6, 445)
			'
			'AutoLayoutProviderDx1
			'
			Me.AutoLayoutProviderDx1.ContainerControl = Me
			Me.AutoLayoutProviderDx1.Tag = Nothing
			Me.AutoLayoutProviderDx1.TagKennung = ""
			'
			'ucListAndEditorBase
			'
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.Controls.Add(Me.LacListAndEditors)
			Me.Name = "ucListAndEditorBase"
			Me.Size = New System.Drawing.Size(695, 445)
			CType(Me.LacListAndEditors, System.ComponentModel.ISupportInitialize).EndInit()
			Me.LacListAndEditors.ResumeLayout(False)
			CType(Me.LayoutControlGroup1, System.ComponentModel.ISupportInitialize).EndInit()
			CType(Me.LayoutControlItem1, System.ComponentModel.ISupportInitialize).EndInit()
			CType(Me.LayoutControlItem2, System.ComponentModel.ISupportInitialize).EndInit()
			CType(Me.SplitterItem1, System.ComponentModel.ISupportInitialize).EndInit()
			CType(Me.AutoLayoutProviderDx1, System.ComponentModel.ISupportInitialize).EndInit()
			Me.ResumeLayout(False)

		End Sub

		Friend WithEvents LacListAndEditors As tLayoutControl
		Friend WithEvents LayoutControlGroup1 As LayoutControlGroup
		Friend WithEvents SplitterItem1 As SplitterItem
		Friend WithEvents LayoutControlItem1 As LayoutControlItem
		Friend WithEvents LayoutControlItem2 As LayoutControlItem
		Public WithEvents ucEditorBase1 As DorraLor.Dx.Controls.ucEditorBase
		Public WithEvents ucListBase1 As DorraLor.Dx.Controls.ucListBase
		Public WithEvents AutoLayoutProviderDx1 As DorraLor.Dx.Components.AutoLayoutProviderDx

	End Class
End Namespace
