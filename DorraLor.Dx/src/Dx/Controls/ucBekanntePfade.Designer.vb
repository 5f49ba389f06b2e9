Namespace Dx.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBekanntePfade
    Inherits Base.ucBaseDx

    'UserControl overrides dispose to clean up the component list.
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
        Me.GrdPfade = New DorraLor.Dx.Controls.Grid.tGrid()
        Me.GvPfade = New DorraLor.Dx.Controls.Grid.TView()
        CType(Me.GrdPfade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GvPfade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrdPfade
        '
        Me.GrdPfade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrdPfade.Location = New System.Drawing.Point(0, 0)
        Me.GrdPfade.MainView = Me.GvPfade
        Me.GrdPfade.Name = "GrdPfade"
        Me.GrdPfade.Size = New System.Drawing.Size(621, 317)
        Me.GrdPfade.TabIndex = 14
        Me.GrdPfade.UseEmbeddedNavigator = True
        Me.GrdPfade.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GvPfade})
        '
        'GvPfade
        '
        Me.GvPfade.GridControl = Me.GrdPfade
        Me.GvPfade.Name = "GvPfade"
        Me.GvPfade.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GvPfade.OptionsMenu.ShowConditionalFormattingItem = True
        Me.GvPfade.OptionsMenu.ShowGroupSummaryEditorItem = True
        Me.GvPfade.OptionsView.ShowDetailButtons = False
        Me.GvPfade.OptionsView.ShowGroupPanel = False
        '
        'ucBekanntePfade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GrdPfade)
        Me.Name = "ucBekanntePfade"
        Me.Size = New System.Drawing.Size(621, 317)
        CType(Me.GrdPfade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GvPfade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GrdPfade As Grid.tGrid
    Friend WithEvents GvPfade As Grid.TView
    Private WithEvents RpiPath As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
End Class
End Namespace
