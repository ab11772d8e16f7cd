' Stand-in for the media ActiveX control behind MEDIALib (ProgId MEDIA.MediaCtrl.1). There is no
' sound device here: MediaFile writes the file it plays to standard output. The other members and
' the events are never used by the program and do nothing.
Imports System.Runtime.InteropServices
Imports MEDIALib

Namespace MEDIA

    <ProgId("MEDIA.MediaCtrl.1")>
    Public Class MediaCtrl
        Implements MEDIALib.Media

        Public Event Click As _DMediaEvents_ClickEventHandler Implements _DMediaEvents_Event.Click
        Public Event DblClick As _DMediaEvents_DblClickEventHandler Implements _DMediaEvents_Event.DblClick
        Public Event MouseUp As _DMediaEvents_MouseUpEventHandler Implements _DMediaEvents_Event.MouseUp
        Public Event MouseMove As _DMediaEvents_MouseMoveEventHandler Implements _DMediaEvents_Event.MouseMove
        Public Event [Error] As _DMediaEvents_ErrorEventHandler Implements _DMediaEvents_Event.Error
        Public Event Finished As _DMediaEvents_FinishedEventHandler Implements _DMediaEvents_Event.Finished
        Public Event FileLoaded As _DMediaEvents_FileLoadedEventHandler Implements _DMediaEvents_Event.FileLoaded
        Public Event MediaPosition As _DMediaEvents_MediaPositionEventHandler Implements _DMediaEvents_Event.MediaPosition
        Public Event VUPeakLevel As _DMediaEvents_VUPeakLevelEventHandler Implements _DMediaEvents_Event.VUPeakLevel
        Public Event CDMute As _DMediaEvents_CDMuteEventHandler Implements _DMediaEvents_Event.CDMute
        Public Event CDVolume As _DMediaEvents_CDVolumeEventHandler Implements _DMediaEvents_Event.CDVolume

        ''' <summary>
        ''' Returns a MediaError code: mediaErrorFileNotFound for a missing or unreadable file, else
        ''' mediaErrorNoError. With PlayNow it writes "MediaFile: " and the path.
        ''' </summary>
        Public Function MediaFile(ByVal PlaybackFile As String, ByVal LoopMe As Boolean, Optional ByVal PlayNow As Boolean = False, Optional ByVal SeekToZeroAtTheEndOfPlayback As Boolean = False) As Integer Implements _DMedia.MediaFile
            ' Opening the file, rather than File.Exists, lets MONO_IOMAP match a file name in another case.
            Try
                IO.File.OpenRead(PlaybackFile).Close()
            Catch ex As Exception
                Return MediaError.mediaErrorFileNotFound
            End Try
            If PlayNow Then Console.WriteLine("MediaFile: " & PlaybackFile)
            Return MediaError.mediaErrorNoError
        End Function

        Public Sub PauseMedia() Implements _DMedia.PauseMedia
        End Sub

        Public Sub ResumeMedia() Implements _DMedia.ResumeMedia
        End Sub

        Public Sub StopMedia() Implements _DMedia.StopMedia
        End Sub

        Public Function GetNumberOfSoundCardMixers() As Integer Implements _DMedia.GetNumberOfSoundCardMixers
            Return 0
        End Function

        Public Function HasASoundCardInstalled() As Boolean Implements _DMedia.HasASoundCardInstalled
            Return False
        End Function

        Public Function MediaSpeed(ByVal Speed As Double) As Double Implements _DMedia.MediaSpeed
            Return 0
        End Function

        Public Sub SeekTo(ByVal SeekPosition As Integer) Implements _DMedia.SeekTo
        End Sub

        Public Function GetWindowHwnd() As Integer Implements _DMedia.GetWindowHwnd
            Return 0
        End Function

        Public Sub FastForward() Implements _DMedia.FastForward
        End Sub

        Public Sub Play() Implements _DMedia.Play
        End Sub

        Public Sub CloseMedia() Implements _DMedia.CloseMedia
        End Sub

        Public Sub Resize(ByVal Width As Integer, ByVal Height As Integer) Implements _DMedia.Resize
        End Sub

        Public Function CheckDXVersion() As Boolean Implements _DMedia.CheckDXVersion
            Return False
        End Function

        Public Sub Rewind() Implements _DMedia.Rewind
        End Sub

        Public Sub AboutBox() Implements _DMedia.AboutBox
        End Sub
    End Class

End Namespace
