''' <summary>
''' Checks, through the main form's menu, two things. The options dialog shows the stored errors
''' setting and saves a change to it at once. The about dialog shows the application's title and
''' version and closes on OK.
''' </summary>
Public Class OptionsTests
    <Fact>
    Sub OptionsShowsAndSavesTheErrorsChoice()
        Using form As MainForm = StartIn(NewFolder())
            Try
                form.OptionsToolStripMenuItem.PerformClick()
                Dim box As CheckBox = Application.OpenForms.OfType(Of Options).Single().CheckBoxWMPErrors
                Assert.False(box.Checked)
                box.Checked = True
                ' Reload rereads the saved settings, so this passes only if checking the box saved
                ' the value, not just set it.
                Music_Player.My.Settings.Reload()
                Assert.True(Music_Player.My.Settings.WMPErrors)
            Finally
                ' The setting outlives the test, so it is reset and saved even when an assertion
                ' fails.
                Music_Player.My.Settings.WMPErrors = False
                Music_Player.My.Settings.Save()
                Application.OpenForms.OfType(Of Options).Single().Close()
            End Try
        End Using
    End Sub

    <Fact>
    Sub AboutShowsTitleAndVersionAndClosesWithOK()
        Using form As MainForm = StartIn(NewFolder())
            form.AboutToolStripMenuItem.PerformClick()
            Dim about As About = Application.OpenForms.OfType(Of About).Single()
            Assert.Equal("Music Player", about.LabelTitle.Text)
            Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
            about.OKButton.PerformClick()
            Assert.Empty(Application.OpenForms.OfType(Of About))
        End Using
    End Sub
End Class
