Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckNotUsedFieldsInDbForm
    Inherits DorraLor.Dx.Forms.fBaseDx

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckNotUsedFieldsInDbForm))
        Me.LayProv = New DorraLor.Dx.Components.AutoLayoutProviderDx()
        Me.GrdFieldsLst = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvFieldsLst = New DorraLor.Dx.Controls.Grid.TView()
        Me.NavFieldsLst = New DorraLor.Dx.Controls.NavBar.TNavBar()
        CType(Me.LayProv,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GrdFieldsLst,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GvFieldsLst,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.NavFieldsLst,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'LayProv
        '
        Me.LayProv.ContainerControl = Me
        Me.LayProv.Tag = Nothing
        Me.LayProv.TagKennung = ""
        Me.LayProv.SetAutoLayout(Me.GrdFieldsLst, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("GrdFieldsLst", true, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.MKeyName, "", true, false))
        '
        'GrdFieldsLst
        '
        Me.GrdFieldsLst.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdFieldsLst.Location = New System.Drawing.Point(0, 17)
        Me.GrdFieldsLst.MainView = Me.GvFieldsLst
        Me.GrdFieldsLst.Name = "GrdFieldsLst"
        Me.GrdFieldsLst.Size = New System.Drawing.Size(938, 551)
        Me.GrdFieldsLst.TabIndex = 2
        Me.GrdFieldsLst.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvFieldsLst})
        '
        'GvFieldsLst
        '
        Me.GvFieldsLst.GridControl = Me.GrdFieldsLst
        Me.GvFieldsLst.Name = "GvFieldsLst"
        Me.GvFieldsLst.OptionsFilter.DefaultFilterEditorView = DevExpress.XtraEditors.FilterEditorViewMode.VisualAndText
        Me.GvFieldsLst.OptionsLayout.Columns.StoreAllOptions = true
        Me.GvFieldsLst.OptionsLayout.StoreDataSettings = false
        Me.GvFieldsLst.OptionsSelection.MultiSelect = true
        Me.GvFieldsLst.OptionsView.ColumnHeaderAutoHeight = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvFieldsLst.OptionsView.ShowDetailButtons = false
        Me.GvFieldsLst.OptionsView.ShowGroupPanel = false
        '
        'NavFieldsLst
        '
        Me.NavFieldsLst.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavFieldsLst.Location = New System.Drawing.Point(0, 0)
        Me.NavFieldsLst.Margin = New System.Windows.Forms.Padding(0)
        Me.NavFieldsLst.Name = "NavFieldsLst"
        Me.NavFieldsLst.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.NavFieldsLst.Size = New System.Drawing.Size(938, 17)
        Me.NavFieldsLst.TabIndex = 3
        '
        '_Forminfos
        '
        Me._FormInfos.SchliessenBeiESC = true
        '
        'CheckNotUsedFieldsInDbForm
        '
        Me.LayProv.SetAutoLayout(Me, New DorraLor.AutoLayoutProvider.Helpers.AutoLayout("CheckNotUsedFieldsInDbForm", true, DorraLor.AutoLayoutProvider.En.ModeKeyRealEnum.MKeyName, "", true, false))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(938, 568)
        Me.Controls.Add(Me.GrdFieldsLst)
        Me.Controls.Add(Me.NavFieldsLst)
        Me.IconOptions.Image = CType(resources.GetObject("CheckNotUsedFieldsInDbForm.IconOptions.Image"),System.Drawing.Image)
        Me.MinimizeBox = false
        Me.Name = "CheckNotUsedFieldsInDbForm"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DatenSchema"
        CType(Me.LayProv,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GrdFieldsLst,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GvFieldsLst,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.NavFieldsLst,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents LayProv As DorraLor.Dx.Components.AutoLayoutProviderDx
    Friend WithEvents GrdFieldsLst As DorraLor.Dx.Controls.Grid.tGrid
    Friend WithEvents GvFieldsLst As DorraLor.Dx.Controls.Grid.TView
    Friend WithEvents NavFieldsLst As DorraLor.Dx.Controls.NavBar.TNavBar
End Class
End Namespace
