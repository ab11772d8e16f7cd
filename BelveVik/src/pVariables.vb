' Holds shared flags, strings, numbers and control references as private module-level fields, each
' exposed through a get/set pair so other code reads and writes them without touching the fields
' directly. Apart from the accessors, the only logic is in getCommandString, which turns an unset
' command string into an empty one, and in pausePlaybackandStore, which pauses the frmPeltazo form
' and snapshots the media player's position, playlist and current item. That snapshot depends on
' call order: setPlayList and set_MediaPlayer must have stored their controls before
' pausePlaybackandStore runs.
Imports WMPLib
Imports System.Windows.Forms
Imports AxWMPLib

Module pVariables

#Region "Speech Strings"

    ''' <summary>
    ''' Module-level Dim fields are private to the module, so these settings change only through the
    ''' accessors below. Until they are set, Booleans read False, Integers read 0 and Strings read
    ''' Nothing.
    ''' </summary>
    Dim pNickName As Boolean '0
    Dim pOpacity As Integer  '1
    Dim pFullscreen As Boolean '2
    Dim pVisualReco As Boolean '3
    Dim pAudioReco As Boolean '4
    Dim pCommandString As String  '5
    Dim pUpdateLibrary As Boolean
    ''' <summary>
    ''' Declared here with the settings but exposed through setFirstTime and getFirstTime further
    ''' down; it reads False until set.
    ''' </summary>
    Dim firstTime As Boolean
    Dim pVolumeLevel As Integer
    Dim pShuffle As Boolean
    Dim pIncludeSubfolders As Boolean


    Dim pDebugMenu As Boolean

    ''' <summary>
    ''' Read and written through getpSuppressExcludedNotification and
    ''' setpSuppressExcludedNotification near the end of the module.
    ''' </summary>
    Dim pSuppressExcludedNotification As Boolean


#End Region

#Region "Strings for Speech Path"

    ''' <summary>
    ''' Each string is returned unchanged by its getp_ getter, so a value never passed to its setp_
    ''' setter comes back as Nothing.
    ''' </summary>
    Dim p_Hello As String '0
    Dim p_Goodbye As String '1
    Dim p_SongFound As String '2
    Dim p_SongNotFound As String '3
    Dim p_Okay As String '4
    Dim p_Error As String '5
    Dim p_SettingsChanged As String '6
    Dim p_SpeechEna As String  '7
    Dim p_SpeechDis As String '8
    Dim p_Playing As String '9
    Dim p_Stopped As String '10
    Dim p_Next As String '11
    Dim p_Previous As String '12
    Dim p_Paused As String '13

    Public Function getp_Hello() As String
        Return p_Hello
    End Function
    Public Sub setp_Hello(ByVal newPath As String)
        p_Hello = newPath
    End Sub

    Public Function getp_Goodbye() As String
        Return p_Goodbye
    End Function
    Public Sub setp_Goodbye(ByVal newPath As String)
        p_Goodbye = newPath
    End Sub

    Public Function getp_SongFound() As String
        Return p_SongFound
    End Function
    Public Sub setp_SongFound(ByVal newPath As String)
        p_SongFound = newPath
    End Sub

    Public Function getp_SongNotFound() As String
        Return p_SongNotFound
    End Function
    Public Sub setp_SongNotFound(ByVal newPath As String)
        p_SongNotFound = newPath
    End Sub

    Public Function getp_Okay() As String
        Return p_Okay
    End Function
    Public Sub setp_Okay(ByVal newPath As String)
        p_Okay = newPath
    End Sub

    Public Function getp_Error() As String
        Return p_Error
    End Function
    Public Sub setp_Error(ByVal newPath As String)
        p_Error = newPath
    End Sub

    Public Function getp_SettingsChanged() As String
        Return p_SettingsChanged
    End Function
    Public Sub setp_SettingsChanged(ByVal newPath As String)
        p_SettingsChanged = newPath
    End Sub

    Public Function getp_SpeechDis() As String
        Return p_SpeechDis
    End Function
    Public Sub setp_SpeechDis(ByVal newPath As String)
        p_SpeechDis = newPath
    End Sub

    Public Function getp_SpeechEna() As String
        Return p_SpeechEna
    End Function
    Public Sub setp_SpeechEna(ByVal newPath As String)
        p_SpeechEna = newPath
    End Sub

    Public Function getp_Playing() As String
        Return p_Playing
    End Function
    Public Sub setp_Playing(ByVal newPath As String)
        p_Playing = newPath
    End Sub

    Public Function getp_Stopped() As String
        Return p_Stopped
    End Function
    Public Sub setp_Stopped(ByVal newPath As String)
        p_Stopped = newPath
    End Sub

    Public Function getp_Next() As String
        Return p_Next
    End Function
    Public Sub setp_Next(ByVal newPath As String)
        p_Next = newPath
    End Sub

    Public Function getp_Previous() As String
        Return p_Previous
    End Function
    Public Sub setp_Previous(ByVal newPath As String)
        p_Previous = newPath
    End Sub


    Public Function getp_Paused() As String
        Return p_Paused
    End Function
    Public Sub setp_Paused(ByVal newPath As String)
        p_Paused = newPath
    End Sub
#End Region

#Region "Strings for Speech Controller"

    ''' <summary>
    ''' Stored and returned exactly as given by set_Voice and get_Voice, with no check on the value.
    ''' </summary>
    Dim voice As String

    Function get_Voice() As String
        Return voice
    End Function

    Sub set_Voice(ByVal newvoice As String)
        voice = newvoice
    End Sub

    ''' <summary>
    ''' These fields are typed Object, while their setters accept only String and their getters
    ''' return Object. Callers therefore get back the string they stored and must convert it
    ''' themselves if they need a String.
    ''' </summary>
    Dim c_hello, c_goodbye, c_snf, c_sf, c_okay, c_err, c_setChng As Object
    Dim c_spEn, c_spDis, c_play, c_stop, c_pause, c_next, c_previous As Object

    Function get_Hello() As Object
        Return c_hello
    End Function
    Sub set_Hello(ByVal newstr As String)
        c_hello = newstr
    End Sub

    Function get_Goodbye() As Object
        Return c_goodbye
    End Function
    Sub set_Goodbye(ByVal newstr As String)
        c_goodbye = newstr
    End Sub

    Function get_snf() As Object
        Return c_snf
    End Function
    Sub set_snf(ByVal newstr As String)
        c_snf = newstr
    End Sub

    Function get_sf() As Object
        Return c_sf
    End Function
    Sub set_sf(ByVal newstr As String)
        c_sf = newstr
    End Sub

    Function get_okay() As Object
        Return c_okay
    End Function
    Sub set_okay(ByVal newstr As String)
        c_okay = newstr
    End Sub

    Function get_error() As Object
        Return c_err
    End Function
    Sub set_error(ByVal newstr As String)
        c_err = newstr
    End Sub

    Function get_SettingsChanged() As Object
        Return c_setChng
    End Function
    Sub set_SettingsChanged(ByVal newstr As String)
        c_setChng = newstr
    End Sub

    Function get_speechena() As Object
        Return c_spEn
    End Function
    Sub set_speechena(ByVal newstr As String)
        c_spEn = newstr
    End Sub

    Function get_speechdis() As Object
        Return c_spDis
    End Function
    Sub set_speechdis(ByVal newstr As String)
        c_spDis = newstr
    End Sub

    Function get_play() As Object
        Return c_play
    End Function
    Sub set_play(ByVal newstr As String)
        c_play = newstr
    End Sub

    Function get_stop() As Object
        Return c_stop
    End Function
    Sub set_stop(ByVal newstr As String)
        c_stop = newstr
    End Sub

    Function get_pause() As Object
        Return c_pause
    End Function
    Sub set_pause(ByVal newstr As String)
        c_pause = newstr
    End Sub

    Function get_next() As Object
        Return c_next
    End Function
    Sub set_next(ByVal newstr As String)
        c_next = newstr
    End Sub

    Function get_previous() As Object
        Return c_previous
    End Function
    Sub set_previous(ByVal newstr As String)
        c_previous = newstr
    End Sub


    ''' <summary>
    ''' Accessors for pDebugMenu sit in this region, although the field is declared with the
    ''' settings above. Reading it before any set returns False.
    ''' </summary>
    Function get_debugmenu() As Boolean
        Return pDebugMenu
    End Function
    Sub set_debugmenu(ByVal newValue As Boolean)
        pDebugMenu = newValue
    End Sub

#End Region

#Region "pOpacity Functions"

    Public Function getOpacity() As Integer
        Return pOpacity
    End Function
    ''' <summary>
    ''' Stores the value with no range check, so any Integer, including a negative one, is kept as
    ''' passed.
    ''' </summary>
    Public Sub setOpacity(ByVal newValue As Integer)
        pOpacity = newValue
    End Sub

#End Region

#Region "pFullscreen Functions"

    Public Function getFullscreen() As Boolean
        Return pFullscreen
    End Function
    Public Sub setFullscreen(ByVal newBool As Boolean)
        pFullscreen = newBool
    End Sub

#End Region

#Region "pVisualReco Functions"

    Public Function getVisualReco() As Boolean
        Return pVisualReco
    End Function
    Public Sub setVisualReco(ByVal newBool As Boolean)
        pVisualReco = newBool
    End Sub

#End Region

#Region "pAudioReco Functions"

    Public Function getAudioReco() As Boolean
        Return pAudioReco
    End Function
    Public Sub setAudioReco(ByVal newBool As Boolean)
        pAudioReco = newBool
    End Sub

#End Region

#Region "pNickName Functions"

    Public Function getNickname() As Boolean
        Return pNickName
    End Function
    Public Sub setNickname(ByVal newBool As Boolean)
        pNickName = newBool
    End Sub

#End Region

#Region "pCommandString Functions"

    ''' <summary>
    ''' Nothing and an empty string both produce an empty string, so callers can use the result
    ''' without a null check.
    ''' </summary>
    Public Function getCommandString() As String
        ' Or evaluates both sides. This still works when the field is Nothing, because in Visual
        ' Basic comparing Nothing with an empty string yields True.
        If pCommandString Is Nothing Or pCommandString = "" Then
            Return ""
        Else
            Return pCommandString
        End If
    End Function
    Public Sub setCommandString(ByVal newValue As String)
        pCommandString = newValue
    End Sub

#End Region

#Region "pUpdateLibrary Functions"

    Public Sub setUpdateLibrary(ByVal newValue As Boolean)
        pUpdateLibrary = newValue
    End Sub
    Public Function getUpdateLibrary() As Boolean
        Return pUpdateLibrary
    End Function

#End Region

#Region "Speech string vars"

    ''' <summary>
    ''' These are Integer counterparts to the speech strings, read and written by the gets_/sets_
    ''' pairs. Each starts at 0 until set.
    ''' </summary>
    Dim s_Hello As Integer
    Dim s_Goodbye As Integer
    Dim s_SongFound As Integer
    Dim s_SongNotFound As Integer
    Dim s_Okay As Integer
    Dim s_Error As Integer
    Dim s_SettingsChanged As Integer
    Dim s_SpeechEna As Integer
    Dim s_SpeechDis As Integer
    Dim s_Playing As Integer
    Dim s_Stopped As Integer
    Dim s_Next As Integer
    Dim s_Previous As Integer
    Dim s_Paused As Integer

    Public Function gets_Hello() As Integer
        Return s_Hello
    End Function

    Public Sub sets_Hello(ByVal newInt As Integer)
        s_Hello = newInt
    End Sub

    Public Function gets_Goodbye() As Integer
        Return s_Goodbye
    End Function

    Public Sub sets_Goodbye(ByVal newInt As Integer)
        s_Goodbye = newInt
    End Sub

    Public Function gets_SongFound() As Integer
        Return s_SongFound
    End Function

    Public Sub sets_SongFound(ByVal newInt As Integer)
        s_SongFound = newInt
    End Sub

    Public Function gets_SongNotFound() As Integer
        Return s_SongNotFound
    End Function

    Public Sub sets_SongNotFound(ByVal newInt As Integer)
        s_SongNotFound = newInt
    End Sub

    Public Function gets_Okay() As Integer
        Return s_Okay
    End Function

    Public Sub sets_Okay(ByVal newInt As Integer)
        s_Okay = newInt
    End Sub

    Public Function gets_Error() As Integer
        Return s_Error
    End Function

    Public Sub sets_Error(ByVal newInt As Integer)
        s_Error = newInt
    End Sub

    Public Function gets_SettingsChanged() As Integer
        Return s_SettingsChanged
    End Function

    Public Sub sets_SettingsChanged(ByVal newInt As Integer)
        s_SettingsChanged = newInt
    End Sub

    Public Function gets_SpeechEna() As Integer
        Return s_SpeechEna
    End Function

    Public Sub sets_SpeechEna(ByVal newInt As Integer)
        s_SpeechEna = newInt
    End Sub

    Public Function gets_SpeechDis() As Integer
        Return s_SpeechDis
    End Function

    Public Sub sets_SpeechDis(ByVal newInt As Integer)
        s_SpeechDis = newInt
    End Sub

    Public Function gets_Playing() As Integer
        Return s_Playing
    End Function

    Public Sub sets_Playing(ByVal newInt As Integer)
        s_Playing = newInt
    End Sub

    Public Function gets_Stopped() As Integer
        Return s_Stopped
    End Function

    Public Sub sets_Stopped(ByVal newInt As Integer)
        s_Stopped = newInt
    End Sub

    Public Function gets_Next() As Integer
        Return s_Next
    End Function

    Public Sub sets_Next(ByVal newInt As Integer)
        s_Next = newInt
    End Sub

    Public Function gets_Previous() As Integer
        Return s_Previous
    End Function

    Public Sub sets_Previous(ByVal newInt As Integer)
        s_Previous = newInt
    End Sub

    Public Function gets_Paused() As Integer
        Return s_Paused
    End Function

    Public Sub sets_Paused(ByVal newInt As Integer)
        s_Paused = newInt
    End Sub

#End Region

#Region "SpeechController sets&gets"

    ''' <summary>
    ''' Holds the reference handed to set_SpeechController. get_SpeechController returns that same
    ''' object, or Nothing before it is set.
    ''' </summary>
    Dim ctl_SpeechController As SpeechController

    Public Sub set_SpeechController(ByVal newSpeechController As SpeechController)
        ctl_SpeechController = newSpeechController
    End Sub
    Public Function get_SpeechController() As SpeechController
        Return ctl_SpeechController
    End Function

#End Region

#Region "MediaPlayer sets&gets"
    ''' <summary>
    ''' Must be set through set_MediaPlayer before pausePlaybackandStore runs, because that method
    ''' reads the player's controls and playlist from this reference.
    ''' </summary>
    Dim ctl_MediaPlayer As AxWMPLib.AxWindowsMediaPlayer

    Public Function get_MediaPlayer() As AxWMPLib.AxWindowsMediaPlayer
        Return ctl_MediaPlayer
    End Function

    Public Sub set_MediaPlayer(ByVal newMediaPlayer As AxWMPLib.AxWindowsMediaPlayer)
        ctl_MediaPlayer = newMediaPlayer
    End Sub

    Dim cancel As Boolean 'true to ignore all other open, next and previous buttons

    ''' <summary>
    ''' Returns the flag exactly as last set; it is False until set_Cancel is called.
    ''' </summary>
    Public Function get_Cancel() As Boolean
        Return cancel
    End Function

    Public Sub set_Cancel(ByVal bool As Boolean)
        cancel = bool
    End Sub

#End Region

#Region "firstTime sets&gets"

    Public Sub setFirstTime(ByVal newBool As Boolean)
        firstTime = newBool
    End Sub
    Public Function getFirstTime() As Boolean
        Return firstTime
    End Function

#End Region

#Region "Pause playback and save current vars"

    ''' <summary>
    ''' This snapshot is written only by pausePlaybackandStore. It holds the playback position in
    ''' seconds as reported by the player, plus the playlist and media item current at that moment.
    ''' </summary>
    Dim currentmarker As Double
    ''' <summary>
    ''' Holds whatever playlist and media objects the player returned at snapshot time.
    ''' </summary>
    Dim currentPlaylist As IWMPPlaylist
    Dim currentSong As IWMPMedia
    Dim ctl_Playlist As ListBox

    ''' <summary>
    ''' These getters return the last snapshot. Before any snapshot they give 0 and Nothing, and a
    ''' call to pausePlaybackandStore with an empty playlist leaves the previous values in place.
    ''' </summary>
    Public Function getCurrentMarker() As Double
        Return currentmarker
    End Function
    Public Function getCurrentPlaylist() As WMPLib.IWMPPlaylist
        Return currentPlaylist
    End Function
    Public Function getCurrentSong() As WMPLib.IWMPMedia
        Return currentSong
    End Function
    ''' <summary>
    ''' Stores the ListBox whose item count pausePlaybackandStore checks; it must be set before that
    ''' method runs.
    ''' </summary>
    Public Sub setPlayList(ByVal newList As ListBox)
        ctl_Playlist = newList
    End Sub

    ''' <summary>
    ''' pausePlaybackandStore sets this to True; it is set back to False once playback has resumed.
    ''' </summary>
    Dim continuePlaying As Boolean
    Public Function getContinuePlaying() As Boolean
        Return continuePlaying
    End Function
    ''' <summary>
    ''' Lets other code change the flag that pausePlaybackandStore raises.
    ''' </summary>
    Public Sub setContinuePlaying(ByVal value As Boolean)
        continuePlaying = value
    End Sub

#End Region

#Region "pVolumeLevel Functions"

    ''' <summary>
    ''' The backing field is an Integer, so the Double returned here is always a whole number.
    ''' </summary>
    Public Function get_VolumeLevel() As Double
        Return pVolumeLevel
    End Function

    ''' <summary>
    ''' Assigning a Double to the Integer field rounds to the nearest whole number, with ties going
    ''' to the even one. For example, 44.5 is stored as 44 and 45.5 as 46.
    ''' </summary>
    Public Sub set_VolumeLevel(ByVal newLevel As Double)
        pVolumeLevel = newLevel
    End Sub

#End Region

#Region "pShuffle Functions"
    Public Function get_Shuffle() As Boolean
        Return pShuffle
    End Function
    Public Sub set_Shuffle(ByVal newBool As Boolean)
        pShuffle = newBool
    End Sub

#End Region

#Region "IncludeSubFolders"


    Public Function get_IncludeSubfolders() As Boolean
        Return pIncludeSubfolders
    End Function

    Public Sub set_IncludeSubfolders(ByVal newValue As Boolean)
        pIncludeSubfolders = newValue
    End Sub

#End Region

#Region "pValidStringErrorMsg Getter/Setter"

    ''' <summary>
    ''' Message text kept for other code to read; it is returned as stored, or Nothing if never set.
    ''' </summary>
    Dim validStringErrorMsg As String
    Function getValidStringErrorMsg() As String
        Return validStringErrorMsg
    End Function

    Sub setValidStringErrorMsg(ByVal newValue As String)
        validStringErrorMsg = newValue
    End Sub

#End Region

#Region "Supress Excluded Notification "

    ''' <summary>
    ''' Returns False until set, since the field starts at the Boolean default.
    ''' </summary>
    Public Function getpSuppressExcludedNotification() As Boolean

        Return pSuppressExcludedNotification
    End Function

    Public Sub setpSuppressExcludedNotification(ByVal value As Boolean)

        pSuppressExcludedNotification = value
    End Sub

#End Region

#Region "pausePlaybackandStore()"

    ''' <summary>
    ''' Pauses playback through the form and records where it stopped so it can be resumed later.
    ''' With an empty playlist it does nothing at all, leaving the earlier snapshot and
    ''' continuePlaying untouched.
    ''' </summary>
    Public Sub pausePlaybackandStore()
        ' Pausing is delegated to the form exposed as Forms.frmPeltazo rather than done on the
        ' player directly.
        Dim gui As frmPeltazoGUI = Forms.frmPeltazo
        ' ctl_Playlist must already be set through setPlayList, or this line throws because the
        ' reference is Nothing. An empty list means there is nothing to pause or resume.
        If ctl_Playlist.Items.Count > 0 Then

            gui.pause()
            ' The state is read after gui.pause() has returned, so any change that pause makes to
            ' the player is already in the snapshot.
            currentmarker = ctl_MediaPlayer.controls.currentPosition
            currentPlaylist = ctl_MediaPlayer.currentPlaylist
            currentSong = ctl_MediaPlayer.controls.currentItem
            ' Set last, so the flag is raised only after all three values have been captured.
            continuePlaying = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' This flag is read and written only through setTransitioning and getTransitioning, and it
    ''' starts False.
    ''' </summary>
    Dim transitioning As Boolean

    Public Sub setTransitioning(ByVal value As Boolean)
        transitioning = value
    End Sub

    Public Function getTransitioning() As Boolean
        Return transitioning
    End Function


End Module
