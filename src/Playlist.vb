Imports System.IO

''' <summary>
''' A playlist is the file playlists/&lt;name&gt;.xml: a root &lt;playlist&gt; element with one child
''' element a track, whose "file" attribute holds the track's path.
''' </summary>
Public Class Playlist
    Public path As String
    Public tracks As New List(Of Track)
    Private playlistName As String

    ''' <summary>
    ''' Setting a new name renames the playlist's file after it.
    ''' </summary>
    Public Property name As String
        Get
            Return playlistName
        End Get
        Set(ByVal value As String)
            Dim newPath As String = IO.Path.Combine(IO.Path.GetDirectoryName(path), value & ".xml")
            If File.Exists(path) And Not newPath = path Then
                File.Move(path, newPath)
            End If
            path = newPath
            playlistName = value
        End Set
    End Property

    ''' <summary>
    ''' Writes the new, empty playlist file at once.
    ''' </summary>
    Public Sub Create(ByVal name As String)
        playlistName = name
        path = IO.Path.Combine("playlists", name & ".xml")
        save()
    End Sub

    ''' <summary>
    ''' Takes the name from the file name. The tracks are read when the playlist is selected.
    ''' </summary>
    Public Sub load(ByVal file As String)
        playlistName = IO.Path.GetFileNameWithoutExtension(file)
        path = file
    End Sub

    Public Sub save()
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlRoot As Xml.XmlNode = xmlDoc.AppendChild(xmlDoc.CreateElement("playlist"))
        For Each t As Track In tracks
            Dim xmlTrack As Xml.XmlElement = xmlDoc.CreateElement("track")
            xmlTrack.SetAttribute("file", t.path)
            xmlRoot.AppendChild(xmlTrack)
        Next
        xmlDoc.Save(path)
    End Sub
End Class
