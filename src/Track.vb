''' <summary>
''' A media file or URL of a playlist, with the tags that the track list shows.
''' </summary>
Public Class Track
    Public path As String
    Public ID3 As New Tags

    Public Class Tags
        Public title, artist, album, year, genre As String
    End Class

    ''' <summary>
    ''' Reads the file's tags. A path without a title tag, or one that can't be read, shows its
    ''' file name as the title.
    ''' </summary>
    Public Sub New(ByVal path As String)
        Me.path = path
        Try
            Dim tag As TagLib.Tag = TagLib.File.Create(path).Tag
            ID3.title = tag.Title
            ID3.artist = tag.JoinedPerformers
            ID3.album = tag.Album
            If tag.Year > 0 Then ID3.year = tag.Year
            ID3.genre = tag.JoinedGenres
        Catch ex As Exception
        End Try
        If String.IsNullOrEmpty(ID3.title) Then ID3.title = IO.Path.GetFileName(path)
    End Sub
End Class
