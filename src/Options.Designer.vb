<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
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
        Me.CheckBoxWMPErrors = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CheckBoxWMPErrors
        '
        Me.CheckBoxWMPErrors.AutoSize = True
        Me.CheckBoxWMPErrors.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxWMPErrors.Name = "CheckBoxWMPErrors"
        Me.CheckBoxWMPErrors.Size = New System.Drawing.Size(196, 17)
        Me.CheckBoxWMPErrors.TabIndex = 0
        Me.CheckBoxWMPErrors.Text = "Show the media player's errors"
        Me.CheckBoxWMPErrors.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(234, 41)
        Me.Controls.Add(Me.CheckBoxWMPErrors)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxWMPErrors As System.Windows.Forms.CheckBox
End Class
