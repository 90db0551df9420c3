' Stand-in for the Windows Media Player ActiveX control, which has no COM host here. It has only the
' members MainForm uses. It reads the media's tags and duration with TagLibSharp and outputs no
' sound: a timer ends the media once its duration has passed.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace WMPLib
    ''' <summary>
    ''' Only two of the control's play states exist here, with the control's own numbers; before any
    ''' media is set the state is 0, which this enum does not name.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsPlaying = 3
        wmppsMediaEnded = 8
    End Enum

    Public Class Settings
        ''' <summary>
        ''' The volume is only stored and changes nothing, since nothing is heard; in the control it
        ''' sets the loudness.
        ''' </summary>
        Public Property volume As Integer
    End Class

    Public Class Media
        Private ReadOnly file As TagLib.File

        Public Sub New(ByVal url As String, ByVal file As TagLib.File)
            sourceURL = url
            Me.file = file
        End Sub

        Public ReadOnly Property sourceURL As String

        Friend ReadOnly Property duration As TimeSpan
            Get
                Return file.Properties.Duration
            End Get
        End Property

        Public ReadOnly Property name As String
            Get
                If String.IsNullOrEmpty(file.Tag.Title) Then Return IO.Path.GetFileNameWithoutExtension(sourceURL)
                Return file.Tag.Title
            End Get
        End Property

        Public ReadOnly Property durationString As String
            Get
                Return String.Format("{0:00}:{1:00}", Math.Floor(duration.TotalMinutes), duration.Seconds)
            End Get
        End Property

        ''' <summary>
        ''' The file's own tag of that name: an ID3v2 PRIV frame of that owner or a WMA attribute.
        ''' A 16-byte value is a GUID, written as {GUID} in upper case.
        ''' </summary>
        Public Function getItemInfo(ByVal attribute As String) As String
            Dim id3 As TagLib.Id3v2.Tag = TryCast(file.GetTag(TagLib.TagTypes.Id3v2), TagLib.Id3v2.Tag)
            Dim asf As TagLib.Asf.Tag = TryCast(file.GetTag(TagLib.TagTypes.Asf), TagLib.Asf.Tag)
            Dim frame As TagLib.Id3v2.PrivateFrame = If(id3 Is Nothing, Nothing, TagLib.Id3v2.PrivateFrame.Get(id3, attribute, False))
            Dim data As TagLib.ByteVector = Nothing
            If frame IsNot Nothing Then
                data = frame.PrivateData
            ElseIf asf IsNot Nothing Then
                data = asf.GetDescriptors(attribute).Select(Function(d) d.ToByteVector()).FirstOrDefault()
            End If
            If data Is Nothing OrElse data.Count <> 16 Then Return ""
            Return New Guid(data.Data).ToString("B").ToUpper()
        End Function
    End Class

    Public Class ErrorItem
        Public Property errorCode As Integer
        Public Property errorDescription As String
    End Class

    Public Class ErrorQueue
        Private ReadOnly items As New List(Of ErrorItem)

        Public ReadOnly Property errorCount As Integer
            Get
                Return items.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal index As Integer) As ErrorItem
            Get
                Return items(index)
            End Get
        End Property

        Friend Sub Add(ByVal failure As Exception)
            items.Add(New ErrorItem With {.errorCode = failure.HResult, .errorDescription = failure.Message})
        End Sub

        ''' <summary>There is no web help here.</summary>
        Public Sub webHelp()
        End Sub

        Public Sub clearErrorQueue()
            items.Clear()
        End Sub
    End Class
End Namespace

Namespace AxWMPLib
    ''' <summary>
    ''' Carries no data, unlike the control's event argument, which names the new media item.
    ''' </summary>
    Public Class _WMPOCXEvents_MediaChangeEvent
    End Class

    ''' <summary>
    ''' Carries no data, unlike the control's event argument, whose newState gives the state; here
    ''' it can only be read from playState.
    ''' </summary>
    Public Class _WMPOCXEvents_PlayStateChangeEvent
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private mediaUrl As String
        Private media As WMPLib.Media
        Private state As WMPLib.WMPPlayState
        Private WithEvents EndTimer As New Timer()

        Public Event MediaChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaChangeEvent)
        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event ErrorEvent(ByVal sender As Object, ByVal e As EventArgs)

        Public Property OcxState As AxHost.State
        Public ReadOnly Property settings As New WMPLib.Settings()
        Public ReadOnly Property [Error] As New WMPLib.ErrorQueue()

        Public ReadOnly Property currentMedia As WMPLib.Media
            Get
                Return media
            End Get
        End Property

        Public ReadOnly Property playState As WMPLib.WMPPlayState
            Get
                Return state
            End Get
        End Property

        ''' <summary>
        ''' Setting it opens that media and plays it; media that can't be opened queues an error.
        ''' </summary>
        Public Property URL As String
            Get
                Return mediaUrl
            End Get
            Set(ByVal value As String)
                EndTimer.Stop()
                mediaUrl = value
                Try
                    media = New WMPLib.Media(value, TagLib.File.Create(value))
                Catch failure As Exception
                    [Error].Add(failure)
                    RaiseEvent ErrorEvent(Me, EventArgs.Empty)
                    Return
                End Try
                RaiseEvent MediaChange(Me, New _WMPOCXEvents_MediaChangeEvent())
                ChangeState(WMPLib.WMPPlayState.wmppsPlaying)
                EndTimer.Interval = Math.Max(1, CInt(media.duration.TotalMilliseconds))
                EndTimer.Start()
            End Set
        End Property

        Private Sub EndTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles EndTimer.Tick
            EndTimer.Stop()
            ChangeState(WMPLib.WMPPlayState.wmppsMediaEnded)
        End Sub

        Private Sub ChangeState(ByVal newState As WMPLib.WMPPlayState)
            state = newState
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent())
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
