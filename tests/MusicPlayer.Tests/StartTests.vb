Imports System.IO

''' <summary>
''' Checks that starting the main form in a folder lists each playlist file by name and creates the
''' playlists folder when it is missing.
''' </summary>
Public Class StartTests
    <Fact>
    Sub ListsEveryPlaylistFile()
        Dim folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(folder, "playlists"))
        ' Empty playlist files are enough; they are listed by name without .xml, in an order the
        ' test does not rely on.
        File.WriteAllText(Path.Combine(folder, "playlists", "Rock.xml"), "<playlist/>")
        File.WriteAllText(Path.Combine(folder, "playlists", "Jazz.xml"), "<playlist/>")
        Using form As MainForm = StartIn(folder)
            Assert.Equal({"Jazz", "Rock"}, form.ListBoxPlaylists.Items.Cast(Of String).OrderBy(Function(n) n))
        End Using
    End Sub

    <Fact>
    Sub CreatesAMissingPlaylistsFolder()
        Dim folder As String = NewFolder()
        Using form As MainForm = StartIn(folder)
            Assert.True(Directory.Exists(Path.Combine(folder, "playlists")))
        End Using
    End Sub
End Class
