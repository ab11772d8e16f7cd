''' <summary>
''' Plays one recorded sound file through the media control. The path "None" is an event whose
''' sound is set to none, and plays nothing.
''' </summary>
Public Class SoundPlayer
    Private pPath As String

    Public Sub New(ByVal newPath As String)
        pPath = newPath
    End Sub

    ''' <summary>
    ''' Plays the file once, from the start. A missing file plays nothing; the control's error
    ''' code is not looked at.
    ''' </summary>
    Public Sub PlaySound()
        If pPath = "None" Then Exit Sub
        Dim player As MEDIALib.Media = CType(CreateObject("MEDIA.MediaCtrl.1"), MEDIALib.Media)
        player.MediaFile(pPath, False, True)
    End Sub
End Class
