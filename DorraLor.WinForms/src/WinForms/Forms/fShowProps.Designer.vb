Namespace WinForms.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fShowProps
  Inherits System.Windows.Forms.Form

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fShowProps))
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btn_User = New System.Windows.Forms.Button()
    Me.btn_OK = New System.Windows.Forms.Button()
    Me.TabControl1 = New System.Windows.Forms.TabControl()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.btnCancel)
    Me.Panel1.Controls.Add(Me.btn_User)
    Me.Panel1.Controls.Add(Me.btn_OK)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel1.Location = New System.Drawing.Point(0, 475)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(546, 28)
    Me.Panel1.TabIndex = 3
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancel.AutoSize = True
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Image = My.Resources.Resources.cancel_16
    Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnCancel.Location = New System.Drawing.Point(12, 3)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(85, 24)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Abbrechen"
    Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btnCancel.UseCompatibleTextRendering = True
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btn_User
    '
    Me.btn_User.AutoSize = True
    Me.btn_User.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btn_User.Location = New System.Drawing.Point(103, 3)
    Me.btn_User.Name = "btn_User"
    Me.btn_User.Size = New System.Drawing.Size(58, 23)
    Me.btn_User.TabIndex = 1
    Me.btn_User.Text = "tmp-Text"
    Me.btn_User.UseVisualStyleBackColor = True
    Me.btn_User.Visible = False
    '
    'btn_OK
    '
    Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btn_OK.AutoSize = True
    Me.btn_OK.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.btn_OK.Image = My.Resources.Resources.check_16
    Me.btn_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btn_OK.Location = New System.Drawing.Point(446, 3)
    Me.btn_OK.Name = "btn_OK"
    Me.btn_OK.Size = New System.Drawing.Size(94, 23)
    Me.btn_OK.TabIndex = 0
    Me.btn_OK.Text = "Übernehmen"
    Me.btn_OK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btn_OK.UseVisualStyleBackColor = True
    '
    'TabControl1
    '
    Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControl1.Location = New System.Drawing.Point(0, 0)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(546, 475)
    Me.TabControl1.TabIndex = 4
    '
    'fShowProps
    '
    Me.AcceptButton = Me.btn_OK
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(546, 503)
    Me.Controls.Add(Me.TabControl1)
    Me.Controls.Add(Me.Panel1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "fShowProps"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Eigenschaften"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents btn_OK As System.Windows.Forms.Button
  Public WithEvents btn_User As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
End Class
End Namespace
