Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcDateUse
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DateUse = New DevExpress.XtraEditors.CheckEdit()
        Me.DateEditor = New DevExpress.XtraEditors.DateEdit()
        CType(Me.DateUse.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditor.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEditor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DateUse
        '
        Me.DateUse.Location = New System.Drawing.Point(0, 1)
        Me.DateUse.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.DateUse.Name = "DateUse"
        Me.DateUse.Properties.Caption = " "
        Me.DateUse.Size = New System.Drawing.Size(16, 19)
        Me.DateUse.TabIndex = 5
        '
        'DateEditor
        '
        Me.DateEditor.EditValue = New Date(2022, 10, 13, 0, 0, 0, 0)
        Me.DateEditor.Location = New System.Drawing.Point(19, 0)
        Me.DateEditor.Name = "DateEditor"
        Me.DateEditor.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditor.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEditor.Size = New System.Drawing.Size(83, 20)
        Me.DateEditor.TabIndex = 4
        '
        'UcDateUse
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DateEditor)
        Me.Controls.Add(Me.DateUse)
        Me.Name = "UcDateUse"
        Me.Size = New System.Drawing.Size(319, 99)
        CType(Me.DateUse.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditor.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEditor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DateUse As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents DateEditor As DevExpress.XtraEditors.DateEdit

End Class
End Namespace
