''' <summary>
''' Shows the stored WMPErrors setting in its check box on load, and writes and saves the setting
''' whenever the box changes.
''' </summary>
Public Class Options
    Private Sub Options_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Me.CheckBoxWMPErrors.Checked = My.Settings.WMPErrors
    End Sub

    Private Sub CheckBoxWMPErrors_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBoxWMPErrors.CheckedChanged
        My.Settings.WMPErrors = Me.CheckBoxWMPErrors.Checked
        My.Settings.Save()
    End Sub
End Class
