Imports System.Windows.Forms
Imports GUI.RichTextEditor
Imports DorraLor.En

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RtfEditForm
    Inherits DevExpress.XtraEditors.XtraForm

    'XtraForm overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RtfEditForm))
        Me.RsRichtextEdit1 = New RsRichtextEdit()
        Me.SuspendLayout()
        '
        'RsRichtextEdit1
        '
        Me.RsRichtextEdit1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RsRichtextEdit1.EditValue = resources.GetString("RsRichtextEdit1.EditValue")
        Me.RsRichtextEdit1.IsChanged = False
        Me.RsRichtextEdit1.Location = New System.Drawing.Point(0, 0)
        Me.RsRichtextEdit1.Name = "RsRichtextEdit1"
        Me.RsRichtextEdit1.Size = New System.Drawing.Size(800, 450)
        Me.RsRichtextEdit1.TabIndex = 0
        Me.RsRichtextEdit1.TextFormat = DorraLor.En.TextFormatEnum.Rtf
        '
        'RtfEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.RsRichtextEdit1)
        Me.IconOptions.Image = CType(resources.GetObject("RtfEditForm.IconOptions.Image"), System.Drawing.Image)
        Me.MinimizeBox = False
        Me.Name = "RtfEditForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Text bearbeiten"
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents RsRichtextEdit1 As RsRichtextEdit
End Class
