Imports System.IO

''' <summary>
''' Plays tracks through the main form's player control. Each test writes silent WAV files into its
''' own temporary folder, saves them as a playlist named Mix and double-clicks the first row. The
''' tests check the name and duration shown, album art found by the media's collection GUID, moving
''' on when a track ends, and skipping media that can't be opened.
''' </summary>
Public Class PlaybackTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets a fresh folder.
    ''' </summary>
    Private ReadOnly folder As String = NewFolder()

    Private Function Play(ParamArray files() As String) As MainForm
        WritePlaylist(folder, "Mix", files)
        Dim form As MainForm = StartIn(folder)
        form.ListBoxPlaylists.SelectedIndex = 0
        form.ListViewTracks.Items(0).Selected = True
        Raise(form.ListViewTracks, "OnDoubleClick", EventArgs.Empty)
        Return form
    End Function

    <Fact>
    Sub PlaysTheDoubleClickedTrackWithItsAlbumArt()
        Dim song As String = WriteWav(Path.Combine(folder, "song.wav"), 1.5, "Morning")
        Dim id As Guid = Guid.NewGuid()
        Using media As TagLib.File = TagLib.File.Create(song)
            ' The GUID's 16 bytes go into a WM/WMCollectionID private frame, and getItemInfo turns
            ' 16 bytes back into an upper-case braced GUID, the form the art file name below uses.
            TagLib.Id3v2.PrivateFrame.Get(media.GetTag(TagLib.TagTypes.Id3v2, True), "WM/WMCollectionID", True).PrivateData = id.ToByteArray()
            media.Save()
        End Using
        Using art As New Bitmap(3, 3)
            art.Save(Path.Combine(folder, "AlbumArt_{" & id.ToString().ToUpper() & "}_Large.jpg"), Imaging.ImageFormat.Jpeg)
        End Using
        Using form As MainForm = Play(song, WriteWav(Path.Combine(folder, "plain.wav"), 1))
            Assert.Equal(song, form.WindowsMediaPlayer.URL)
            Assert.Equal("Name: Morning", form.txtName.Text)
            ' The file lasts 1.5 s: Floor(0.025 minutes) is 0 and the Seconds part is 1, giving
            ' 00:01.
            Assert.Equal("Duration: 00:01", form.txtDuration.Text)
            ' The worker hands the art to the UI thread, so it is not shown until messages are pumped.
            Threading.Thread.Sleep(500)
            Assert.NotEqual(3, form.PictureAlbumArt.Image.Width)
            WaitFor(Function() form.PictureAlbumArt.Image.Width = 3 And Not form.AlbumArtThread.IsBusy)
            form.ListViewTracks.Items(1).Selected = True
            Raise(form.ListViewTracks, "OnDoubleClick", EventArgs.Empty)
            ' plain.wav has no collection ID, so the default art comes back.
            WaitFor(Function() form.PictureAlbumArt.Image.Size = Music_Player.My.Resources.DefaultAlbumArt.Size)
        End Using
    End Sub

    <Fact>
    Sub PlaysTheNextRowWhenATrackEndsAndStopsAfterTheLast()
        Dim first As String = WriteWav(Path.Combine(folder, "1.wav"), 0.2)
        Dim second As String = WriteWav(Path.Combine(folder, "2.wav"), 0.2)
        Using form As MainForm = Play(first, second)
            ' Each file lasts 0.2 s, so the first one's end moves playback to row 1 with no
            ' further action.
            WaitFor(Function() form.WindowsMediaPlayer.URL = second)
            Assert.Equal(1, form.ListViewTracks.SelectedIndices(0))
            Assert.Equal("Name: 2", form.txtName.Text)
            WaitFor(Function() form.WindowsMediaPlayer.playState = WMPLib.WMPPlayState.wmppsMediaEnded)
            ' The pause and pump give the form time to react to the last track's end; no new track
            ' must start.
            Threading.Thread.Sleep(300)
            Application.DoEvents()
            Assert.Equal(second, form.WindowsMediaPlayer.URL)
            Assert.Equal(WMPLib.WMPPlayState.wmppsMediaEnded, form.WindowsMediaPlayer.playState)
        End Using
    End Sub

    <Fact>
    Sub SkipsATrackThatCannotBePlayedAndShowsItsErrorWhenAsked()
        ' Five seconds is long enough that good.wav is still the current media when checked.
        Dim good As String = WriteWav(Path.Combine(folder, "good.wav"), 5)
        Dim messages As New List(Of String)
        Music_Player.My.Settings.WMPErrors = True
        Try
            Answer(Read(messages))
            Using form As MainForm = Play(Path.Combine(folder, "missing.wav"), good)
                WaitFor(Function() form.WindowsMediaPlayer.URL = good)
                Assert.StartsWith("Item: 0" & Environment.NewLine & "Code: ", messages.Single())
                Assert.Contains("missing.wav", messages.Single())
                ' The queue is empty again, so the form clears errors once it has reported them.
                Assert.Equal(0, form.WindowsMediaPlayer.Error.errorCount)
            End Using
        Finally
            Music_Player.My.Settings.WMPErrors = False
        End Try
    End Sub
End Class
