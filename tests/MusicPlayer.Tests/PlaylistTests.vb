Imports System.IO

''' <summary>
''' Drives the main form's playlist list, track list and menus against playlist files under a fresh
''' temporary folder for each test. Each test then checks both what the form shows and the XML left
''' in the playlists folder. Dialogs are queued with Answer before the click that opens them,
''' because that click blocks in the modal dialog until the timer answers it.
''' </summary>
Public Class PlaylistTests
    Private ReadOnly folder As String = NewFolder()

    ''' <summary>
    ''' The folder is absolute, so these paths compare equal to what Directory.GetFiles returns.
    ''' </summary>
    Private Function PlaylistFile(ByVal name As String) As String
        Return Path.Combine(folder, "playlists", name & ".xml")
    End Function

    Private Function SavedTracks(ByVal name As String) As IEnumerable(Of String)
        Dim saved As New Xml.XmlDocument()
        saved.Load(PlaylistFile(name))
        ' The path takes the file attribute of any child of the root, in document order, so the
        ' saved track order is checked too.
        Return saved.SelectNodes("/playlist/*/@file").Cast(Of Xml.XmlNode).Select(Function(n) n.Value)
    End Function

    Private Function Titles(ByVal form As MainForm) As String()
        Return form.ListViewTracks.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Sub NewPlaylistCreatesTheTypedNameAndNewOrRenameRefuseAnEmptyOrTakenOne()
        Dim messages As New List(Of String)
        WritePlaylist(folder, "Old", "/music/a.mp3")
        Using form As MainForm = StartIn(folder)
            ' One answer for the input box that New Playlist opens; the name Road is accepted
            ' without any message.
            Answer(Type("Road"))
            form.NewPlaylistToolStripMenuItem.PerformClick()
            ' An empty name gets a message after the input box, so two answers are queued.
            Answer(Type(""), Read(messages))
            form.NewPlaylistToolStripMenuItem.PerformClick()
            ' A name already taken gets the same message as an empty one, as the assertion below
            ' shows.
            Answer(Type("Old"), Read(messages))
            form.NewPlaylistToolStripMenuItem.PerformClick()
            Assert.Equal({"Please enter a name.", "Please enter a name."}, messages)
            form.ListBoxPlaylists.SelectedItem = "Road"
            ' Only one answer is queued for each rename, so neither a cancel nor the taken name
            ' Old may open a message box; both leave the names unchanged.
            Answer(Sub(box) box.CancelButton.PerformClick())
            form.RenameToolStripMenuItem.PerformClick()
            Answer(Type("Old"))
            form.RenameToolStripMenuItem.PerformClick()
            Assert.Equal({"Old", "Road"}, form.ListBoxPlaylists.Items.Cast(Of String))
        End Using
        ' Exactly two files remain: Road was created and Old was neither overwritten nor renamed
        ' onto.
        Assert.Equal({PlaylistFile("Old"), PlaylistFile("Road")}, Directory.GetFiles(Path.Combine(folder, "playlists")).OrderBy(Function(f) f))
        ' Old still holds its track, so creating Road and the refused rename left its file alone.
        Assert.Equal({"/music/a.mp3"}, SavedTracks("Old"))
    End Sub

    <Fact>
    Sub SelectingAPlaylistSavesThePreviousOneAndListsItsTracksTags()
        Dim song As String = WriteWav(Path.Combine(folder, "song.wav"), 0.1)
        Using media As TagLib.File = TagLib.File.Create(song)
            ' These tags fill the title, artist, album, year and genre columns of the first row.
            media.Tag.Title = "Morning" : media.Tag.Performers = {"Ann"} : media.Tag.Album = "Days" : media.Tag.Year = 1999 : media.Tag.Genres = {"Jazz"}
            media.Save()
        End Using
        WritePlaylist(folder, "A", song, WriteWav(Path.Combine(folder, "plain.wav"), 0.1))
        WritePlaylist(folder, "B")
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedItem = "A"
            Dim rows = form.ListViewTracks.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            Assert.Equal({"Morning", "Ann", "Days", "1999", "Jazz"}, rows(0))
            ' plain.wav has no tags, so its title column falls back to the file name with its
            ' extension, and the other columns stay empty.
            Assert.Equal({"plain.wav", "", "", "", ""}, rows(1))
            form.ListViewTracks.Items(1).Selected = True
            form.DeleteTrackToolStripMenuItem.PerformClick()
            ' Moving to B saves A, and that file no longer holds the deleted row.
            form.ListBoxPlaylists.SelectedItem = "B"
            Assert.Empty(form.ListViewTracks.Items)
        End Using
        ' Only the first track is left in A's file, as the delete took effect before the save.
        Assert.Equal({song}, SavedTracks("A"))
    End Sub

    <Fact>
    Sub AddSongsDirectoryUrlAndDroppedFilesAddRows()
        Dim songs As String = Path.Combine(folder, "songs")
        Directory.CreateDirectory(songs)
        WriteWav(Path.Combine(songs, "one.wav"), 0.1)
        WriteWav(Path.Combine(songs, "two.mp3"), 0.1)
        ' The expected titles below hold no notes.txt, so adding the folder leaves that file out.
        File.WriteAllText(Path.Combine(songs, "notes.txt"), "")
        WritePlaylist(folder, "A")
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedIndex = 0
            Answer(Pick(Path.Combine(songs, "one.wav")))
            form.AddSongToolStripMenuItem.PerformClick()
            Answer(Pick(songs))
            form.AddDirectoryToolStripMenuItem.PerformClick()
            ' A URL can't be opened for tags, so its title falls back to the last part of the
            ' path, live.mp3.
            Answer(Type("http://radio.example/live.mp3"))
            form.AddURLToolStripMenuItem.PerformClick()
            Raise(form.ListViewTracks, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(songs, "two.mp3")}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
            ' Five rows come from one picked file, two from the folder, one URL and one drop; they
            ' are sorted because row order is not checked here.
            Assert.Equal({"live.mp3", "one.wav", "one.wav", "two.mp3", "two.mp3"}, Titles(form).OrderBy(Function(t) t))
        End Using
    End Sub

    <Fact>
    Sub AddSongsAndAddDirectoryAskForAPlaylistFirstAndADropWithoutOneIsIgnored()
        Dim messages As New List(Of String)
        Using form As MainForm = StartIn(folder)
            Answer(Read(messages))
            form.AddSongToolStripMenuItem.PerformClick()
            Answer(Read(messages))
            form.AddDirectoryToolStripMenuItem.PerformClick()
            ' The drop shows no message, since only two answers are queued and both are read.
            Raise(form.ListViewTracks, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {"/music/a.mp3"}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
            Assert.Empty(form.ListViewTracks.Items)
        End Using
        Assert.Equal({"Please select a playlist.", "Please select a playlist."}, messages)
    End Sub

    <Fact>
    Sub RenameKeepsTheFileNamedAfterThePlaylistAndDeleteRemovesIt()
        WritePlaylist(folder, "Old", "/music/a.mp3")
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedIndex = 0
            Answer(Type("New"))
            ' Rename moves the playlist's file to the new name.
            form.RenameToolStripMenuItem.PerformClick()
        End Using
        ' The old file is gone and only New.xml remains.
        Assert.Equal({PlaylistFile("New")}, Directory.GetFiles(Path.Combine(folder, "playlists")))
        Using form As MainForm = StartIn(folder)
            Assert.Equal({"New"}, form.ListBoxPlaylists.Items.Cast(Of String))
            form.ListBoxPlaylists.SelectedIndex = 0
            ' /music/a.mp3 can't be read, so its row shows the file name.
            Assert.Equal({"a.mp3"}, Titles(form))
            form.DeleteToolStripMenuItem.PerformClick()
            Assert.Empty(form.ListBoxPlaylists.Items)
        End Using
        ' Delete removes the file from disk as well as the name from the list.
        Assert.Empty(Directory.GetFiles(Path.Combine(folder, "playlists")))
    End Sub

    <Fact>
    Sub AfterDeleteTheNextSelectionLoadsAndKeepsTheOtherPlaylists()
        WritePlaylist(folder, "A", "/music/a.mp3")
        WritePlaylist(folder, "B", "/music/b.mp3")
        WritePlaylist(folder, "C", "/music/c.mp3")
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedItem = "B"
            form.DeleteToolStripMenuItem.PerformClick()
            ' After the delete no playlist is loaded, so the track list is empty.
            Assert.Empty(form.ListViewTracks.Items)
            form.ListBoxPlaylists.SelectedItem = "C"
            Assert.Equal({"c.mp3"}, Titles(form))
            form.ListBoxPlaylists.SelectedItem = "A"
            Assert.Equal({"a.mp3"}, Titles(form))
        End Using
        ' C was saved on moving to A and still holds its own track, not B's or A's.
        Assert.Equal({"/music/c.mp3"}, SavedTracks("C"))
        Assert.False(File.Exists(PlaylistFile("B")))
    End Sub

    <Fact>
    Sub TrackMenuCutsCopiesPastesAndDeletes()
        Dim song As String = WriteWav(Path.Combine(folder, "song.wav"), 0.1)
        WritePlaylist(folder, "A", "/music/a.mp3", song, "/music/c.mp3")
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedIndex = 0
            form.ListViewTracks.Items(1).Selected = True
            form.CopyToolStripMenuItem.PerformClick()
            ' Copy puts the track's path, not its title, on the clipboard.
            Assert.Equal(song, Clipboard.GetText())
            form.CutToolStripMenuItem.PerformClick()
            Assert.Equal({"a.mp3", "c.mp3"}, Titles(form))
            form.PasteToolStripMenuItem.PerformClick()
            ' A paste adds the track as the last row.
            Assert.Equal({"a.mp3", "c.mp3", "song.wav"}, Titles(form))
            form.ListViewTracks.Items(0).Selected = True
            form.DeleteTrackToolStripMenuItem.PerformClick()
            Assert.Equal({"c.mp3", "song.wav"}, Titles(form))
            Clipboard.SetText("/music/none.mp3")
            ' Whatever this paste adds, Delete All must still empty the list.
            form.PasteToolStripMenuItem.PerformClick()
            form.DeleteAllToolStripMenuItem.PerformClick()
            Assert.Empty(form.ListViewTracks.Items)
        End Using
    End Sub

    <Fact>
    Sub ExitSavesTheLoadedPlaylistForTheNextStart()
        WritePlaylist(folder, "A")
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedIndex = 0
            Answer(Type("/music/a.mp3"))
            form.AddURLToolStripMenuItem.PerformClick()
            Answer(Type("/music/b.mp3"))
            form.AddURLToolStripMenuItem.PerformClick()
            ' Exit saves the loaded playlist without first switching to another one.
            form.ExitToolStripMenuItem.PerformClick()
        End Using
        ' Both URLs are saved, in the order they were added.
        Assert.Equal({"/music/a.mp3", "/music/b.mp3"}, SavedTracks("A"))
        Using form As MainForm = StartIn(folder)
            form.ListBoxPlaylists.SelectedIndex = 0
            ' The paths can't be read, so each row shows its file name.
            Assert.Equal({"a.mp3", "b.mp3"}, Titles(form))
        End Using
    End Sub
End Class
