Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UcOptiTree
    Inherits Base.UcBaseProject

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
        Me.tv_Opti = New System.Windows.Forms.TreeView()
        Me.lbl_Gesamt = New DevExpress.XtraEditors.LabelControl()
        Me.SuspendLayout()
        '
        'tv_Opti
        '
        Me.tv_Opti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tv_Opti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv_Opti.Location = New System.Drawing.Point(0, 17)
        Me.tv_Opti.Name = "tv_Opti"
        Me.tv_Opti.ShowNodeToolTips = True
        Me.tv_Opti.Size = New System.Drawing.Size(582, 246)
        Me.tv_Opti.TabIndex = 4
        '
        'lbl_Gesamt
        '
        Me.lbl_Gesamt.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lbl_Gesamt.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Gesamt.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Gesamt.Name = "lbl_Gesamt"
        Me.lbl_Gesamt.Padding = New System.Windows.Forms.Padding(2)
        Me.lbl_Gesamt.Size = New System.Drawing.Size(582, 17)
        Me.lbl_Gesamt.TabIndex = 3
        Me.lbl_Gesamt.Text = "lbl_Gesamt"
        Me.lbl_Gesamt.Visible = False
        '
        'UcOptiTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tv_Opti)
        Me.Controls.Add(Me.lbl_Gesamt)
        Me.Name = "UcOptiTree"
        Me.Size = New System.Drawing.Size(582, 263)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tv_Opti As TreeView
    Friend WithEvents lbl_Gesamt As DevExpress.XtraEditors.LabelControl
End Class
End Namespace
