<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.TimerChangeTrack = New System.Windows.Forms.Timer(Me.components)
        Me.txtName = New System.Windows.Forms.Label()
        Me.txtDuration = New System.Windows.Forms.Label()
        Me.WindowsMediaPlayer = New AxWMPLib.AxWindowsMediaPlayer()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewPlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddSongToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddURLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListBoxPlaylists = New System.Windows.Forms.ListBox()
        Me.SplitContainerTrackInfo = New System.Windows.Forms.SplitContainer()
        Me.ListViewTracks = New System.Windows.Forms.ListView()
        Me.ColumnTitle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnArtist = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnAlbum = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnGenre = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PictureAlbumArt = New System.Windows.Forms.PictureBox()
        Me.ContextPlaylists = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlbumArtThread = New System.ComponentModel.BackgroundWorker()
        Me.ContextTrackItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTrackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.WindowsMediaPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainerTrackInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerTrackInfo.Panel1.SuspendLayout()
        Me.SplitContainerTrackInfo.Panel2.SuspendLayout()
        Me.SplitContainerTrackInfo.SuspendLayout()
        CType(Me.PictureAlbumArt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextPlaylists.SuspendLayout()
        Me.ContextTrackItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerChangeTrack
        '
        '
        'txtName
        '
        Me.txtName.AutoSize = True
        Me.txtName.Location = New System.Drawing.Point(3, 235)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(41, 13)
        Me.txtName.TabIndex = 14
        Me.txtName.Text = "Name: "
        '
        'txtDuration
        '
        Me.txtDuration.AutoSize = True
        Me.txtDuration.Location = New System.Drawing.Point(3, 222)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(50, 13)
        Me.txtDuration.TabIndex = 15
        Me.txtDuration.Text = "Duration:"
        '
        'WindowsMediaPlayer
        '
        Me.WindowsMediaPlayer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WindowsMediaPlayer.Enabled = True
        Me.WindowsMediaPlayer.Location = New System.Drawing.Point(0, 467)
        Me.WindowsMediaPlayer.Name = "WindowsMediaPlayer"
        Me.WindowsMediaPlayer.OcxState = CType(resources.GetObject("WindowsMediaPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WindowsMediaPlayer.Size = New System.Drawing.Size(1072, 44)
        Me.WindowsMediaPlayer.TabIndex = 0
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PlaylistToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1072, 24)
        Me.MenuStrip.TabIndex = 16
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'PlaylistToolStripMenuItem
        '
        Me.PlaylistToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewPlaylistToolStripMenuItem, Me.AddDirectoryToolStripMenuItem, Me.AddSongToolStripMenuItem, Me.AddURLToolStripMenuItem})
        Me.PlaylistToolStripMenuItem.Name = "PlaylistToolStripMenuItem"
        Me.PlaylistToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.PlaylistToolStripMenuItem.Text = "&Playlist"
        '
        'NewPlaylistToolStripMenuItem
        '
        Me.NewPlaylistToolStripMenuItem.Name = "NewPlaylistToolStripMenuItem"
        Me.NewPlaylistToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.NewPlaylistToolStripMenuItem.Text = "New Playlist"
        '
        'AddDirectoryToolStripMenuItem
        '
        Me.AddDirectoryToolStripMenuItem.Name = "AddDirectoryToolStripMenuItem"
        Me.AddDirectoryToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AddDirectoryToolStripMenuItem.Text = "Add &Directory"
        '
        'AddSongToolStripMenuItem
        '
        Me.AddSongToolStripMenuItem.Name = "AddSongToolStripMenuItem"
        Me.AddSongToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AddSongToolStripMenuItem.Text = "Add &Songs"
        '
        'AddURLToolStripMenuItem
        '
        Me.AddURLToolStripMenuItem.Name = "AddURLToolStripMenuItem"
        Me.AddURLToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.AddURLToolStripMenuItem.Text = "Add &URL"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.AboutToolStripMenuItem.Text = "&About.."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListBoxPlaylists)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainerTrackInfo)
        Me.SplitContainer1.Size = New System.Drawing.Size(1072, 443)
        Me.SplitContainer1.SplitterDistance = 289
        Me.SplitContainer1.TabIndex = 17
        '
        'ListBoxPlaylists
        '
        Me.ListBoxPlaylists.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxPlaylists.FormattingEnabled = True
        Me.ListBoxPlaylists.Location = New System.Drawing.Point(0, 0)
        Me.ListBoxPlaylists.Name = "ListBoxPlaylists"
        Me.ListBoxPlaylists.Size = New System.Drawing.Size(289, 443)
        Me.ListBoxPlaylists.TabIndex = 0
        '
        'SplitContainerTrackInfo
        '
        Me.SplitContainerTrackInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerTrackInfo.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerTrackInfo.Name = "SplitContainerTrackInfo"
        '
        'SplitContainerTrackInfo.Panel1
        '
        Me.SplitContainerTrackInfo.Panel1.Controls.Add(Me.ListViewTracks)
        '
        'SplitContainerTrackInfo.Panel2
        '
        Me.SplitContainerTrackInfo.Panel2.Controls.Add(Me.txtName)
        Me.SplitContainerTrackInfo.Panel2.Controls.Add(Me.txtDuration)
        Me.SplitContainerTrackInfo.Panel2.Controls.Add(Me.PictureAlbumArt)
        Me.SplitContainerTrackInfo.Size = New System.Drawing.Size(779, 443)
        Me.SplitContainerTrackInfo.SplitterDistance = 546
        Me.SplitContainerTrackInfo.TabIndex = 0
        '
        'ListViewTracks
        '
        Me.ListViewTracks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnTitle, Me.ColumnArtist, Me.ColumnAlbum, Me.ColumnYear, Me.ColumnGenre})
        Me.ListViewTracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewTracks.FullRowSelect = True
        Me.ListViewTracks.Location = New System.Drawing.Point(0, 0)
        Me.ListViewTracks.MultiSelect = False
        Me.ListViewTracks.Name = "ListViewTracks"
        Me.ListViewTracks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ListViewTracks.Size = New System.Drawing.Size(546, 443)
        Me.ListViewTracks.TabIndex = 2
        Me.ListViewTracks.UseCompatibleStateImageBehavior = False
        Me.ListViewTracks.View = System.Windows.Forms.View.Details
        '
        'ColumnTitle
        '
        Me.ColumnTitle.Text = "Title"
        Me.ColumnTitle.Width = 192
        '
        'ColumnArtist
        '
        Me.ColumnArtist.Text = "Artist"
        Me.ColumnArtist.Width = 146
        '
        'ColumnAlbum
        '
        Me.ColumnAlbum.Text = "Album"
        Me.ColumnAlbum.Width = 89
        '
        'ColumnYear
        '
        Me.ColumnYear.Text = "Year"
        '
        'ColumnGenre
        '
        Me.ColumnGenre.Text = "Genre"
        '
        'PictureAlbumArt
        '
        Me.PictureAlbumArt.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureAlbumArt.ErrorImage = My.Resources.DefaultAlbumArt
        Me.PictureAlbumArt.Image = My.Resources.DefaultAlbumArt
        Me.PictureAlbumArt.InitialImage = Nothing
        Me.PictureAlbumArt.Location = New System.Drawing.Point(0, 0)
        Me.PictureAlbumArt.Name = "PictureAlbumArt"
        Me.PictureAlbumArt.Size = New System.Drawing.Size(229, 216)
        Me.PictureAlbumArt.TabIndex = 16
        Me.PictureAlbumArt.TabStop = False
        '
        'ContextPlaylists
        '
        Me.ContextPlaylists.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.RenameToolStripMenuItem})
        Me.ContextPlaylists.Name = "ContextPlaylists"
        Me.ContextPlaylists.Size = New System.Drawing.Size(118, 48)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'AlbumArtThread
        '
        Me.AlbumArtThread.WorkerSupportsCancellation = True
        '
        'ContextTrackItem
        '
        Me.ContextTrackItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeleteTrackToolStripMenuItem, Me.DeleteAllToolStripMenuItem})
        Me.ContextTrackItem.Name = "ContextTrackItem"
        Me.ContextTrackItem.Size = New System.Drawing.Size(125, 114)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeleteTrackToolStripMenuItem
        '
        Me.DeleteTrackToolStripMenuItem.Name = "DeleteTrackToolStripMenuItem"
        Me.DeleteTrackToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.DeleteTrackToolStripMenuItem.Text = "Delete"
        '
        'DeleteAllToolStripMenuItem
        '
        Me.DeleteAllToolStripMenuItem.Name = "DeleteAllToolStripMenuItem"
        Me.DeleteAllToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.DeleteAllToolStripMenuItem.Text = "Delete All"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1072, 511)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.WindowsMediaPlayer)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MainForm"
        Me.Text = "Music Player"
        CType(Me.WindowsMediaPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainerTrackInfo.Panel1.ResumeLayout(False)
        Me.SplitContainerTrackInfo.Panel2.ResumeLayout(False)
        Me.SplitContainerTrackInfo.Panel2.PerformLayout()
        CType(Me.SplitContainerTrackInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerTrackInfo.ResumeLayout(False)
        CType(Me.PictureAlbumArt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextPlaylists.ResumeLayout(False)
        Me.ContextTrackItem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WindowsMediaPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents TimerChangeTrack As System.Windows.Forms.Timer
    Friend WithEvents txtName As System.Windows.Forms.Label
    Friend WithEvents txtDuration As System.Windows.Forms.Label
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddSongToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddURLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureAlbumArt As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainerTrackInfo As System.Windows.Forms.SplitContainer
    Friend WithEvents NewPlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListViewTracks As System.Windows.Forms.ListView
    Friend WithEvents ColumnTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnArtist As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnAlbum As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnGenre As System.Windows.Forms.ColumnHeader
    Friend WithEvents AlbumArtThread As System.ComponentModel.BackgroundWorker
    Friend WithEvents ContextPlaylists As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListBoxPlaylists As System.Windows.Forms.ListBox
    Friend WithEvents ContextTrackItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteTrackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
