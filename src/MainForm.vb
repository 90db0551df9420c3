' Runs a music player window over playlists kept as XML files in a "playlists" folder. Each file
' becomes one Playlist, and the playlist names sit at the same positions in ListBoxPlaylists. Only
' the selected playlist has its tracks loaded, and its tracks list and the ListViewTracks rows are
' kept in the same order, so one index addresses both. Choosing another playlist saves the loaded
' one, clears every track list and reloads tracks from the new XML file. When a track ends or
' fails, the next row is selected and TimerChangeTrack starts it, while a background worker loads
' the album art for each new media.
Imports System.IO

Public Class MainForm
    '//Track related functions
    Private Function getTrack() As Track
        ' Needs a selected playlist and at least one selected row. The first selected row's index
        ' picks the track because rows and tracks are kept in the same order.
        Return playlists(Me.ListBoxPlaylists.SelectedIndex).tracks(Me.ListViewTracks.SelectedIndices(0))
    End Function

    Private Function getPlaylist() As Playlist
        ' A ListBox reports -1 when nothing is selected.
        If Not Me.ListBoxPlaylists.SelectedIndex = -1 Then
            ' Playlists and list box items are always added and removed together, so a list box
            ' index is also an index into playlists.
            Return playlists(Me.ListBoxPlaylists.SelectedIndex)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Needs a selected playlist, because getPlaylist returns Nothing otherwise.
    ''' </summary>
    Private Sub addToLibrary(ByVal track As Track)
        ' The track goes to the end of the tracks list and the row goes to the end of the list
        ' view, so row i and tracks(i) stay the same track.
        getPlaylist.tracks.Add(track)
        ' The title is the row text, and artist, album, year and genre follow as subitems, so this
        ' order has to match the list view's column order.
        Dim objItem As New ListViewItem(track.ID3.title)

        objItem.SubItems.Add(track.ID3.artist)
        objItem.SubItems.Add(track.ID3.album)
        objItem.SubItems.Add(track.ID3.year)
        objItem.SubItems.Add(track.ID3.genre)
        Me.ListViewTracks.Items.Add(objItem)
    End Sub

    Private Sub removeFromLibrary(ByVal index As Integer)
        ' Removing the same index from both lists keeps rows and tracks aligned.
        getPlaylist().tracks.RemoveAt(index)
        Me.ListViewTracks.Items.RemoveAt(index)
    End Sub
    '//Track related functions end

    ''' <summary>
    ''' InputBox returns an empty string on Cancel, so an empty name is refused. So is the name of
    ''' an existing playlist, whose file would be emptied or be in the way.
    ''' </summary>
    Private Function isFreePlaylistName(ByVal name As String) As Boolean
        ' VB's And does not short-circuit, so File.Exists runs even for an empty name. The name
        ' "Rock" checks playlists\Rock.xml, relative to the current directory.
        Return Not name = "" And Not File.Exists(Path.Combine("playlists", name & ".xml"))
    End Function

    '//WMP
    Private ended As Boolean = False
    ''' <summary>
    ''' Holds one entry per list box item, at the same index. Only the playlist named by
    ''' lastSelectedPlaylist has its tracks filled.
    ''' </summary>
    Private playlists As New List(Of Playlist)

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The relative path is resolved against the process's current directory, as in every other
        ' use of "playlists" here.
        If Not Directory.Exists("playlists") Then
            Directory.CreateDirectory("playlists")
        End If

        Dim dir As New DirectoryInfo("playlists")
        Dim files() As FileInfo

        'Load playlists from playlists folder
        files = dir.GetFiles("*.xml")
        ' The files are loaded in the order GetFiles returns them, and each name goes to the list
        ' box at the same index as its Playlist.
        For Each f As FileInfo In files
            Dim newPlaylist As New Playlist
            newPlaylist.load(f.FullName)
            playlists.Add(newPlaylist)
            Me.ListBoxPlaylists.Items.Add(newPlaylist.name)
        Next
        ' 100 is the top of the player's volume range of 0 to 100.
        Me.WindowsMediaPlayer.settings.volume = 100
    End Sub

#Region "Songs are played back-to-back, except when the song is dragged"
    Private Sub AxWindowsMediaPlayer_ErrorEvent(ByVal sender As Object, ByVal e As EventArgs) Handles WindowsMediaPlayer.ErrorEvent

        'Play next track after error
        'Show the errors (if any) from the Media Player [Developer Only]
        If My.Settings.WMPErrors Then
            ' Error details are shown only when the WMPErrors setting is on.
            If (Me.WindowsMediaPlayer.Error.errorCount > 0) Then
                For i = 0 To Me.WindowsMediaPlayer.Error.errorCount - 1
                    Dim strCodeErr As String = Me.WindowsMediaPlayer.Error.Item(i).errorCode
                    Dim strCustomErr As String = Me.WindowsMediaPlayer.Error.Item(i).errorDescription
                    MessageBox.Show("Item: " & If(Me.ListViewTracks.SelectedIndices.Count > 0, Me.ListViewTracks.SelectedIndices(0), -1) & Environment.NewLine & "Code: " & strCodeErr & Environment.NewLine & "Description: " & strCustomErr)
                    Me.WindowsMediaPlayer.Error.webHelp()
                Next i
                ' Clearing the queue stops the same errors from being shown again on the next
                ' error event.
                Me.WindowsMediaPlayer.Error.clearErrorQueue()
            End If
        End If
        ' Moves to the next row unless the failing row is the last one, in which case playback
        ' stops. The new URL is set later in TimerChangeTrack_Tick, not inside this player event.
        If Me.ListViewTracks.SelectedIndices.Count > 0 AndAlso Me.ListViewTracks.SelectedIndices(0) < (Me.ListViewTracks.Items.Count - 1) Then
            Me.ListViewTracks.Items.Item(Me.ListViewTracks.SelectedIndices(0) + 1).Selected = True
            Me.TimerChangeTrack.Enabled = True
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer_MediaChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_MediaChangeEvent) Handles WindowsMediaPlayer.MediaChange
        ' Both labels show the media the player has just switched to.
        Me.txtName.Text = "Name: " & Me.WindowsMediaPlayer.currentMedia.name
        Me.txtDuration.Text = "Duration: " & Me.WindowsMediaPlayer.currentMedia.durationString
        ' RunWorkerAsync throws on a busy BackgroundWorker, so a new art lookup is started only
        ' when the worker is idle.
        Me.AlbumArtThread.CancelAsync()
        If Not Me.AlbumArtThread.IsBusy Then
            Me.AlbumArtThread.RunWorkerAsync(Me.WindowsMediaPlayer.currentMedia)
        End If
    End Sub

    Private Sub AxWindowsMediaPlayer_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles WindowsMediaPlayer.PlayStateChange
        'Occurs 3x when track changes
        If (Me.WindowsMediaPlayer.playState = WMPLib.WMPPlayState.wmppsMediaEnded) And Not ended Then
            ' The ended flag lets only the first MediaEnded notification advance the playlist. It
            ' stays True until TimerChangeTrack_Tick or a double-click sets a new URL and resets
            ' it.
            ended = True
            If Me.ListViewTracks.SelectedIndices.Count > 0 Then
                ' On the last row nothing further is queued.
                If Me.ListViewTracks.SelectedIndices(0) < (Me.ListViewTracks.Items.Count - 1) Then
                    Me.ListViewTracks.Items.Item(Me.ListViewTracks.SelectedIndices(0) + 1).Selected = True
                    Me.TimerChangeTrack.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub TimerChangeTrack_Tick(sender As Object, e As System.EventArgs) Handles TimerChangeTrack.Tick
        ' The timer is disabled first so that each track change fires exactly once.
        Me.TimerChangeTrack.Enabled = False
        ' getTrack reads the row that the end or error handler has just selected, so the following
        ' track's path is played.
        Me.WindowsMediaPlayer.URL = getTrack().path
        ' Re-arms the end-of-track handling for the new track.
        ended = False
    End Sub
#End Region

    Private Sub ListViewTracks_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListViewTracks.DragDrop
        ' Files dropped while no playlist is selected have nowhere to go and are ignored.
        If e.Data.GetDataPresent(DataFormats.FileDrop) And Not getPlaylist() Is Nothing Then
            ' FileDrop data holds the full paths of the dropped files, and each is appended in the
            ' order given.
            Dim FileList() As String = e.Data.GetData(DataFormats.FileDrop)
            For a = 0 To FileList.Length - 1
                addToLibrary(New Track(FileList(a)))
            Next
        End If
    End Sub

    Private Sub ListViewTracks_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListViewTracks.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) = True Then
            ' The effect must be set here, otherwise the drop is refused and DragDrop is never
            ' raised.
            e.Effect = DragDropEffects.All
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        ' Uses the My default instance of the About form.
        About.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AddDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDirectoryToolStripMenuItem.Click
        ' Guards addToLibrary, which needs a selected playlist.
        If Not ListBoxPlaylists.SelectedItem = Nothing Then
            Dim s As String
            Dim dialog As New FolderBrowserDialog()
            dialog.ShowNewFolderButton = True
            If dialog.ShowDialog() = DialogResult.OK Then
                ' Only the chosen folder itself is scanned, not its subfolders, and every file
                ' matching any of the patterns is added.
                For Each s In My.Computer.FileSystem.GetFiles(dialog.SelectedPath, FileIO.SearchOption.SearchTopLevelOnly, "*.mp3*", "*.wav*", "*.wma", "*mid*", "*.midi*", "*.ogg")
                    addToLibrary(New Track(s))
                Next
            End If
        Else
            MsgBox("Please select a playlist.")
        End If
    End Sub

    Private Sub AddSongToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddSongToolStripMenuItem.Click
        If Not ListBoxPlaylists.SelectedItem = Nothing Then
            Dim dialog As New OpenFileDialog
            Dim file As String
            ' With Multiselect on, FileNames returns every chosen file and each one is added.
            dialog.Filter = "All Music Files|*.mp3;*.wav;*.wma;*.mid;*.midi;*.ogg"
            dialog.Multiselect = True
            If dialog.ShowDialog() = DialogResult.OK Then
                For Each file In dialog.FileNames
                    addToLibrary(New Track(file))
                Next
            End If
        Else
            MsgBox("Please select a playlist.")
        End If
    End Sub

    ''' <summary>
    ''' Index of the playlist whose tracks are loaded, or -1 when none is. It tells the selection
    ''' handler which playlist to save before switching.
    ''' </summary>
    Private lastSelectedPlaylist As Integer = -1
    Private Sub ListBoxPlaylists_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBoxPlaylists.SelectedIndexChanged
        ' Reselecting the loaded playlist does nothing, so it is neither saved nor reloaded.
        If Not (sender.selectedIndex = -1) And Not (sender.selectedIndex = lastSelectedPlaylist) Then
            If Not lastSelectedPlaylist = -1 Then
                ' Saved before the track lists are cleared below, while its tracks are still in
                ' memory.
                playlists(lastSelectedPlaylist).save()
            End If
            ListViewTracks.Items.Clear()
            For i = 0 To playlists.Count - 1
                ' Every tracks list is emptied because addToLibrary appends, and leftover entries
                ' would be doubled or fall out of line with the rows.
                playlists(i).tracks.Clear()
            Next

            Dim xmlDoc As Xml.XmlDocument
            Dim xmlRoot As Xml.XmlNode
            Dim xmlElementNode As Xml.XmlNode

            xmlDoc = New Xml.XmlDocument
            ' With no resolver, external resources such as DTDs are not fetched while loading.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(playlists(sender.SelectedIndex).path)
            ' Expects a root element named playlist whose child elements each carry a "file"
            ' attribute holding the track location.
            xmlRoot = xmlDoc.SelectSingleNode("/playlist")

            For Each xmlElementNode In xmlRoot.ChildNodes
                ' SelectedIndex already points at the new playlist, so addToLibrary fills that
                ' playlist's tracks.
                addToLibrary(New Track(xmlElementNode.Attributes.GetNamedItem("file").Value))
            Next
            ' Recorded only after a successful load, so the next switch saves this playlist.
            lastSelectedPlaylist = sender.selectedIndex
        End If
    End Sub

    Private Sub ListViewTracks_DoubleClick(sender As System.Object, e As System.EventArgs) Handles ListViewTracks.DoubleClick
        ' Plays the first selected row's track, found through the same index in the selected
        ' playlist.
        If Not sender.SelectedIndices.Item(0) = -1 Then
            Me.WindowsMediaPlayer.URL = getPlaylist.tracks(sender.SelectedIndices.Item(0)).path
            ' Resets ended so that the end of this track advances again.
            ended = False
        End If
    End Sub

    ''' <summary>
    ''' The art file is looked up next to the media as AlbumArt_&lt;collection id&gt;_Large.jpg. For
    ''' example, id 5 gives "AlbumArt_5_Large.jpg". The worker gets the media from MediaChange and
    ''' sets the picture box through Invoke, so it touches neither control from its own thread.
    ''' </summary>
    Private Sub AlbumArtThread_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles AlbumArtThread.DoWork
        If Not e.Argument Is Nothing Then
            Dim AlbumArtFile As String = Path.Combine(Path.GetDirectoryName(e.Argument.sourceURL), _
                                                      String.Format("AlbumArt_{0}_Large.jpg", e.Argument.getItemInfo("WM/WMCollectionID")))
            If File.Exists(AlbumArtFile) Then
                ' The shown bitmap is built from an in-memory copy, so it does not depend on the
                ' jpg file, which is released with the stream and the loaded copies.
                Using s As New MemoryStream(), image As Image = New Bitmap(AlbumArtFile)
                    image.Save(s, System.Drawing.Imaging.ImageFormat.Bmp)
                    ' Rewinds the stream so FromStream reads from the start of the saved bitmap.
                    s.Position = 0

                    Using copy As Image = Bitmap.FromStream(s)
                        ' New Bitmap(copy) makes an image independent of the stream-backed copy,
                        ' which is disposed when its Using block ends.
                        Me.Invoke(New MethodInvoker(Sub() Me.PictureAlbumArt.Image = New Bitmap(copy)))
                    End Using
                End Using
            Else
                ' When no art file sits next to the media, the default art from resources is
                ' shown.
                Me.Invoke(New MethodInvoker(Sub() Me.PictureAlbumArt.Image = My.Resources.DefaultAlbumArt))
            End If
        Else
            ' When the worker gets no media, the default art is shown.
            Me.Invoke(New MethodInvoker(Sub() Me.PictureAlbumArt.Image = My.Resources.DefaultAlbumArt))
        End If
    End Sub

    Private Sub NewPlaylistToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NewPlaylistToolStripMenuItem.Click
        Dim newPlay As New Playlist
        Dim str As String = InputBox("Type the name of the new playlist.", "Create playlist")

        ' An empty name and an existing name both end in the same message.
        If isFreePlaylistName(str) Then
            newPlay.Create(str)
            playlists.Add(newPlay)
            ' Added to both lists at the end so their indices stay parallel.
            ListBoxPlaylists.Items.Add(newPlay.name)
        Else
            MsgBox("Please enter a name.")
        End If
    End Sub

    Private Sub ListBoxPlaylists_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBoxPlaylists.MouseUp
        ' Right-clicking a name first selects it, which also loads that playlist, so the context
        ' menu acts on the name under the mouse.
        If (e.Button = Windows.Forms.MouseButtons.Right) And Not (sender.IndexFromPoint(e.X, e.Y) = ListBox.NoMatches) Then
            ListBoxPlaylists.SelectedIndex = sender.IndexFromPoint(e.X, e.Y)
            Me.ContextPlaylists.Show(sender, e.X, e.Y)
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only the selected playlist is saved here, since the others were saved when the selection
        ' moved away from them.
        If Not getPlaylist() Is Nothing Then
            getPlaylist().save()
        End If
    End Sub

    Private Sub RenameToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenameToolStripMenuItem.Click
        Dim str As String = InputBox("Type the new playlist name.", "Rename playlist", getPlaylist().name)
        ' A refused name leaves the old name in place, and the list box text is refreshed either
        ' way.
        If isFreePlaylistName(str) Then getPlaylist().name = str
        ListBoxPlaylists.Items(ListBoxPlaylists.SelectedIndex) = getPlaylist().name
    End Sub

    Private Sub ListViewTracks_MouseUp(ByVal sender As ListView, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewTracks.MouseUp
        'ensure right button was pressed
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'get the item that is located at the coordinates of the mouse click
            Dim oItem As ListViewItem = sender.GetItemAt(e.X, e.Y)
            If Not oItem Is Nothing Then
                oItem.Selected = True 'select the item under the mouse, so that the user can see which one s/he is right clicking on
                ContextTrackItem.Show(sender, e.X, e.Y) 'open the context strip at the mouse position
            End If
        End If
    End Sub

    Private Sub AddURLToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AddURLToolStripMenuItem.Click
        Dim str As String = InputBox("Type the URL of the song you want to import.", "Add URL")

        ' Any non-empty text is accepted as a track location, with no existence check, unlike
        ' Paste.
        If Not ListBoxPlaylists.SelectedItem = Nothing And Not str = "" Then
            Me.addToLibrary(New Track(str))
        End If
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        ' The file name comes from the playlist name, so "Rock" maps to playlists\Rock.xml.
        Dim file As String = Path.Combine("playlists", getPlaylist.name & ".xml")
        If IO.File.Exists(file) Then
            IO.File.Delete(file)
        End If
        ' Both removals use SelectedIndex before the list box item goes, so they hit the same
        ' position.
        playlists.RemoveAt(ListBoxPlaylists.SelectedIndex)
        ' The deleted playlist was the loaded one: no playlist is loaded now.
        lastSelectedPlaylist = -1
        ListViewTracks.Items.Clear()
        ListBoxPlaylists.Items.RemoveAt(ListBoxPlaylists.SelectedIndex)
    End Sub

    Private Sub DeleteTrackToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteTrackToolStripMenuItem.Click
        ' Acts on the row that the right-click handler selected.
        removeFromLibrary(ListViewTracks.SelectedIndices(0))
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' Only the track's path goes to the clipboard as text.
        Clipboard.SetText(getTrack.path)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        ' Only text naming an existing file is added, to the selected playlist.
        If System.IO.File.Exists(Clipboard.GetText) Then
            addToLibrary(New Track(Clipboard.GetText))
        End If
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Clipboard.SetText(getTrack.path)
        ' The path is copied before the row is removed, while getTrack can still find it.
        removeFromLibrary(ListViewTracks.SelectedIndices(0))
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        Options.Show()
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteAllToolStripMenuItem.Click
        ' The track list is cleared in memory only, and the change is kept when the playlist is
        ' next saved.
        getPlaylist().tracks.Clear()
        ListViewTracks.Items.Clear()
    End Sub

    Private Sub ListViewTracks_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles ListViewTracks.ItemDrag
        ' The dragged data is the SelectedItems collection rather than FileDrop, so DragEnter sets
        ' no effect for it on this list.
        Me.ListViewTracks.DoDragDrop(Me.ListViewTracks.SelectedItems, DragDropEffects.Move)
    End Sub
End Class
