' Runs the main window of a voice-driven audio player built on the embedded Windows Media Player
' control. On load it reads stored preferences through Com and pVariables and fills the song,
' artist, genre and album lists from the player's media collection. It greets the user and, when
' asked to, rewrites and reloads the speech grammar. Library double-clicks, right-click menus, CD
' menus and recognized speech each swap the player's currentPlaylist, usually keeping the old one
' in lastPlaylist, and then copy it into PlayList through updatePlayList. PlayStateChange, play
' and pause keep the button images, the playstate string, Slider and the timers in step. Closing
' goes through closingTime and tmrClose, so the goodbye and the preference save run before
' Application.Exit.
Imports WMPLib

''' <summary>
''' Several handlers open another window and then spin on Application.DoEvents until it hides. They
''' return only after that window closes, while this form keeps painting and taking events,
''' including new clicks on the same handler.
''' </summary>
Public Class frmPeltazoGUI

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' True only while MenuItem6_Click waits on the options window; the Activated handler then
    ''' sends focus to the form Com recorded instead of recording this one.
    ''' </summary>
    Dim frmOptionsIsActive As Boolean
    ''' <summary>
    ''' Tick counter for tmrClose; closingTime resets it to 0 and each tick adds one until it
    ''' reaches 10.
    ''' </summary>
    Dim time As Integer
    ''' <summary>
    ''' Each handler that swaps currentPlaylist first saves a non-Nothing previous playlist here;
    ''' loadLastPlaylist puts it back.
    ''' </summary>
    Dim lastPlaylist As WMPLib.IWMPPlaylist '    lastPlaylist = null reference
    ''' <summary>
    ''' Set by the shuffle button and the volume marker; closingTime writes preferences to storage
    ''' only while this is True.
    ''' </summary>
    Public updatePrefs As Boolean 'prefrences changed
    ''' <summary>
    ''' The mute state chosen by the user, kept beside the player's own setting so tmrMuteCheck can
    ''' reapply it to each new track.
    ''' </summary>
    Dim isMute As Boolean
    ''' <summary>
    ''' The label being scrolled. lblTitle_TextChanged only ever assigns lblTitle here.
    ''' </summary>
    Dim lblText As Label
    ''' <summary>
    ''' Full text of the scrolled title, kept because the label itself only ever holds a
    ''' 39-character window of it.
    ''' </summary>
    Dim lblTextStr As String
    ''' <summary>
    ''' Index of the first character shown by tmrTextScroll_Tick. Negative values count down a pause
    ''' in which the label is left unchanged.
    ''' </summary>
    Dim scrollOffset As Integer
    ''' <summary>
    ''' Raised by tmrTextScroll_Tick while it writes the label, so the TextChanged those writes
    ''' raise does not restart scrolling.
    ''' </summary>
    Dim tmrScrollOn As Boolean
    ''' <summary>
    ''' Read by notifyExcludedMedia_Click after the notice window closes; when True the
    ''' missing-information window is opened.
    ''' </summary>
    Public excludedmedianotification As Boolean
    Private mouseX As Double
    ''' <summary>
    ''' Pointer Y within PlayList, stored by PlayList_MouseMove because the hover event carries no
    ''' position.
    ''' </summary>
    Private mouseY As Double
    ''' <summary>
    ''' Either "Playing" or "Paused"; the play button's hover handlers choose images from it. Stop,
    ''' media end and transitions all set "Paused".
    ''' </summary>
    Private playstate As String
    ''' <summary>
    ''' The player control and the speech objects are COM components that need a single-threaded
    ''' apartment on the UI thread.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmPeltazoGUI)
    End Sub

    ''' <summary>
    ''' Adds every .mp3 and .wma file directly inside newFolder to the player's media collection,
    ''' showing each path on Forms.frmAdd. The extension test uses plain EndsWith, so it matches
    ''' case exactly and skips names such as SONG.MP3. Subfolders are not visited here.
    ''' </summary>
    Public Sub UpdateLibrary(ByVal newFolder As Scripting.Folder)

        ' tempMedia is late-bound, so Path is resolved at run time on each scripting File object.
        Dim tempMedia As Object, path As String
        For Each tempMedia In newFolder.Files
            If tempMedia.Path.EndsWith(".mp3") Or tempMedia.Path.EndsWith(".wma") Then
                path = tempMedia.path
                Me.MediaPlayer.mediaCollection.add(path)
                ' The loop never returns to the message loop, so the status label is refreshed by
                ' hand to show progress while files are added.
                Forms.frmAdd.Focus()
                Forms.frmAdd.lblStatus.Text = "Adding " & path
                Forms.frmAdd.Refresh()
                Forms.frmAdd.lblStatus.Refresh()

            End If


        Next
        ' Counts the whole collection, not only audio, and writes a bare number without the "
        ' Songs" suffix used elsewhere.
        lblSongCount.Text = CStr(Me.MediaPlayer.mediaCollection.getAll.count)

    End Sub
    ''' <summary>
    ''' Rebuilds all four library lists. The previous playlist is kept, then currentPlaylist becomes
    ''' every audio item. loadSongList reads currentPlaylist, so it must run after that swap. The
    ''' artist, genre and album loaders query the collection directly.
    ''' </summary>
    Sub LoadMediaList() 'load the media


        ' SongList is cleared here and not in loadSongList, so calling loadSongList alone would
        ' append a second copy of every name.
        SongList.Items.Clear()
        PlayList.Items.Clear()
        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist


        MediaPlayer.currentPlaylist = Me.MediaPlayer.mediaCollection.getByAttribute("MediaType", "audio")

        Me.loadSongList()
        Me.loadArtistList()
        Me.loadGenreList()
        Me.loadAlbumList()

    End Sub

    ''' <summary>
    ''' Fills ArtistList with the distinct Artist values of audio media, skipping empty ones.
    ''' Sorting is off while adding and turned back on afterwards, so the list is sorted once
    ''' instead of at every insert.
    ''' </summary>
    Public Sub loadArtistList()
        ArtistList.Sorted = False
        Dim strColl As WMPLib.IWMPStringCollection
        strColl = MediaPlayer.mediaCollection.getAttributeStringCollection("Artist", "Audio")
        ArtistList.Items.Clear()
        Dim i As Integer
        For i = 0 To strColl.count - 1
            If strColl.Item(i) = "" Then
            Else
                ArtistList.Items.Add(strColl.Item(i))
            End If
        Next

        ArtistList.Sorted = True

    End Sub
    ''' <summary>
    ''' Same pattern as loadArtistList, using the Genre attribute.
    ''' </summary>
    Public Sub loadGenreList()
        GenreList.Sorted = False
        Dim strColl As WMPLib.IWMPStringCollection
        strColl = MediaPlayer.mediaCollection.getAttributeStringCollection("Genre", "Audio")
        GenreList.Items.Clear()
        Dim i As Integer
        For i = 0 To strColl.count - 1
            If strColl.Item(i) = "" Then
            Else
                GenreList.Items.Add(strColl.Item(i))
            End If
        Next

        GenreList.Sorted = True
    End Sub
    ''' <summary>
    ''' Lists the name of each item in the current playlist, which LoadMediaList has just set to all
    ''' audio. The count label uses the plural except for exactly one: 0 gives "0 Songs", 1 gives "1
    ''' Song" and 7 gives "7 Songs".
    ''' </summary>
    Public Sub loadSongList()

        SongList.Sorted = False
        Dim i As Integer
        For i = 0 To MediaPlayer.currentPlaylist.count - 1
            SongList.Items.Add(MediaPlayer.currentPlaylist.item(i).name)

        Next
        If SongList.Items.Count > 1 Or SongList.Items.Count = 0 Then
            lblSongCount.Text = CStr(SongList.Items.Count) + " Songs"
        Else
            lblSongCount.Text = CStr(SongList.Items.Count) + " Song"
        End If
        SongList.Sorted = True

    End Sub
    ''' <summary>
    ''' Same pattern as loadArtistList, using the Album attribute.
    ''' </summary>
    Public Sub loadAlbumList()
        AlbumList.Sorted = False
        Dim strColl As WMPLib.IWMPStringCollection
        strColl = MediaPlayer.mediaCollection.getAttributeStringCollection("Album", "Audio")
        AlbumList.Items.Clear()
        Dim i As Integer
        For i = 0 To strColl.count - 1
            If strColl.Item(i) = "" Then
            Else
                AlbumList.Items.Add(strColl.Item(i))
            End If
        Next

        AlbumList.Sorted = True
    End Sub

    ''' <summary>
    ''' Startup sequence, and its order matters. Preferences are loaded before anything reads
    ''' pVariables, and the library lists are filled before loadLocalPreferences registers this form
    ''' and its player. The greeting plays before the grammar is rebuilt. The current playlist is
    ''' then replaced with a new empty one, so nothing is queued at start and the all-audio list
    ''' ends up in lastPlaylist. The excluded-media notice and the first-run window come last.
    ''' </summary>
    Private Sub frmPeltazoGUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Busy cursor for the whole load, put back to the default just before the first-run
        ' window.
        Me.Cursor = Cursors.AppStarting
        ' Index 3 is the same sound-on image imgVolume_Click uses when unmuting.
        imgVolume.Image = Me.imgCD.Images.Item(3)
        Me.notifyExcludedMedia.Image = Me.imgCD.Images.Item(5)


        ' Lets the play button's hover handlers pick the play images before anything has played.
        playstate = "Paused"


        Com.loadAIEKONpref()


        Com.getSoundPreferences()

        ' Spoken response lines are only loaded when the computer voice is chosen; otherwise the
        ' recorded sound files named by pVariables are used.
        If pVariables.get_Voice() = "Computer" Then Com.getComputerVoiceLines()

        LoadMediaList()

        loadLocalPreferences()

        If pVariables.getAudioReco() = True Then
            If pVariables.get_Voice() = "Computer" Then
                Forms.voice = New SpeechLib.SpVoiceClass
                ' With the default flags Speak returns only after the greeting has been spoken.
                Forms.voice.Speak(pVariables.get_Hello(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Else
                ' Recorded greeting, used when the voice preference is anything other than
                ' "Computer".
                Dim player As New SoundPlayer(pVariables.getp_Hello)
                player.PlaySound()
            End If
        End If


        ' The grammar file is written from this form's player, then speech is stopped and started
        ' again so the recognizer loads the new grammar.
        If SpeechController.reloadGrammar() = True Then
            Com.writeGrammar(MediaPlayer, pVariables.getNickname())
            SpeechController.DisableSpeech()
            SpeechController.InitializeSpeech()
        End If


        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.playlistCollection.newPlaylist("NewPlaylist")

        lblTitle.Text = ""
        lblArtist.Text = ""
        lblStatus.Text = "Ready"


        Dim arr As ArrayList = Com.getExcludedArray()
        ' VB's And evaluates both sides, so the excluded list is fetched either way. The notice
        ' only appears when it is non-empty and not suppressed.
        If arr.Count > 0 And pVariables.getpSuppressExcludedNotification() = False Then
            Me.notifyExcludedMedia.Visible = True
            Me.lblExcludedMedia.Visible = True
        End If
        Me.Cursor = Cursors.Default
        If pVariables.getFirstTime() = True Then
            Dim niftyform As frmFirstTime = New frmFirstTime
            niftyform.Show()
            niftyform.Focus()

            ' Holds the load handler open until the first-run window hides, while DoEvents keeps
            ' both windows responsive.
            While niftyform.Visible = True
                Application.DoEvents()
            End While

        End If

        ' Fresh shared voice used later by the "Icon, ..." speech answers and by the preference
        ' reset.
        Forms.voice = New SpeechLib.SpVoiceClass


    End Sub

    ''' <summary>
    ''' Applies stored preferences to the running form. It runs at load, after the options window
    ''' and after a reset. Opacity is stored as a transparency percent: 0 gives 1.0 and 30 gives
    ''' 0.7. The player, speech controller and PlayList are handed to pVariables, and this form to
    ''' Forms.frmPeltazo, so other modules reach them. The call then ends by rechecking the disc
    ''' drives.
    ''' </summary>
    Public Sub loadLocalPreferences()

        Me.Opacity = (100 - pVariables.getOpacity()) / 100
        Me.SpeechController.Visible = pVariables.getVisualReco()
        Me.mnuDebug.Visible = pVariables.get_debugmenu
        pVariables.set_MediaPlayer(Me.MediaPlayer)
        pVariables.set_SpeechController(Me.SpeechController)
        pVariables.setPlayList(Me.PlayList)
        Forms.frmPeltazo = Me
        ' VB's = treats Nothing as equal to "", so an empty or missing command string turns
        ' command mode off and any other text turns it on.
        If pVariables.getCommandString() = "" Or pVariables.getCommandString() Is Nothing Then
            SpeechController.setCommandBool(False)
        Else
            SpeechController.setCommandBool(True)
        End If
        ' Only the marker is given the stored volume here; shuffle below also writes its value
        ' back to pVariables.
        VolumeMarker.changeVolume(pVariables.get_VolumeLevel())
        VolumeMarker.Refresh()
        shuffle(pVariables.get_Shuffle())

        checkCDromVolumes()

    End Sub


    ''' <summary>
    ''' Plays the song double-clicked in the library. The transitioning flag makes PlayStateChange
    ''' skip its label updates while the playlist is swapped. getByName returns every item with that
    ''' name, so duplicate names all land in the new playlist. The flag is cleared only after play()
    ''' has been called.
    ''' </summary>
    Private Sub SongList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SongList.DoubleClick
        pVariables.setTransitioning(True)
        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getAll
        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByName(SongList.SelectedItem)
        updatePlayList() ' update playlist with this MP.currentplaylist
        play()
        pVariables.setTransitioning(False)
    End Sub

    ''' <summary>
    ''' Shows every item by the selected artist in PlayList without starting playback.
    ''' </summary>
    Private Sub ArtistList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArtistList.DoubleClick
        pVariables.setTransitioning(True)
        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByAuthor(ArtistList.SelectedItem)
        PlayList.Items.Clear()
        updatePlayList()
        pVariables.setTransitioning(False)
    End Sub

    ''' <summary>
    ''' Shows every item of the selected genre in PlayList without starting playback.
    ''' </summary>
    Private Sub GenreList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GenreList.DoubleClick
        pVariables.setTransitioning(True)
        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByGenre(GenreList.SelectedItem)
        PlayList.Items.Clear()
        updatePlayList()
        pVariables.setTransitioning(False)
    End Sub

    ''' <summary>
    ''' Copies the names of currentPlaylist into PlayList. Row i then names item i, which
    ''' PlayList_DoubleClick, PlayList_MouseHover and eventFindSongInPlayList depend on. With
    ''' newList False the names are appended after the existing rows instead.
    ''' </summary>
    Private Sub updatePlayList(Optional ByVal newList As Boolean = True)
        If newList = True Then
            PlayList.Items.Clear()
        End If
        Dim i As Integer
        For i = 0 To MediaPlayer.currentPlaylist.count - 1
            PlayList.Items.Add(MediaPlayer.currentPlaylist.item(i).name)

        Next
        ' Plural except for exactly one item: 0 gives "0 Songs" and 1 gives "1 Song".
        If MediaPlayer.currentPlaylist.Count > 1 Or MediaPlayer.currentPlaylist.Count = 0 Then
            Me.lblPlaySongs.Text = CStr(MediaPlayer.currentPlaylist.count) + " Songs"
        Else
            Me.lblPlaySongs.Text = CStr(MediaPlayer.currentPlaylist.count) + " Song"
        End If


    End Sub

    ''' <summary>
    ''' The double-click handler already starts playback; play() then runs a second time on the same
    ''' item.
    ''' </summary>
    Private Sub rmnuPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rmnuPlay.Click
        SongList_DoubleClick(sender, e)
        play()

    End Sub

    ''' <summary>
    ''' Appends the first collection item matching each selected name to the current playlist,
    ''' rebuilds PlayList from it, and starts playback through the control. That leaves the button
    ''' and timer to PlayStateChange.
    ''' </summary>
    Private Sub rmnuAddtoPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rmnuAddtoPlay.Click
        Dim i As Integer

        For i = 0 To SongList.SelectedItems.Count - 1
            MediaPlayer.currentPlaylist.appendItem(MediaPlayer.mediaCollection.getByName(CType(SongList.SelectedItems(i), String)).Item(0))
        Next

        updatePlayList()
        MediaPlayer.controls.play()
    End Sub

    ''' <summary>
    ''' Removes the selected song from the media collection after confirmation. Its artist, genre,
    ''' album and name are read before the row is removed, because SelectedItem no longer refers to
    ''' it afterwards.
    ''' </summary>
    Private Sub rmnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rmnuDelete.Click
        Dim deleteMessage As String = "Are you sure you wish to delete this file?" & ControlChars.CrLf & "It will only be deleted from the Media Collection."
        Dim achoice As MsgBoxResult = MsgBox(deleteMessage, MsgBoxStyle.YesNo, "Confirm Deletion")

        Select Case achoice
            Case MsgBoxResult.Yes
                Dim artist, genre, album, title As String

                ' Each lookup takes the first item whose name matches; with duplicate names that
                ' may be a different file than the one clicked.
                artist = MediaPlayer.MediaCollection.getByName(SongList.SelectedItem).Item(0).getItemInfo("Artist")


                genre = MediaPlayer.MediaCollection.getByName(SongList.SelectedItem).Item(0).getItemInfo("Genre")


                album = MediaPlayer.MediaCollection.getByName(SongList.SelectedItem).Item(0).getItemInfo("Album")


                title = MediaPlayer.MediaCollection.getByName(SongList.SelectedItem).Item(0).getItemInfo("Name")


                SongList.Items.RemoveAt(SongList.SelectedIndex)

                ' The song is still in the collection at this point, so a count of 1 means it is
                ' the last one with that artist. The artist then leaves ArtistList. Genres and
                ' albums work the same way.
                If MediaPlayer.MediaCollection.getByAttribute("Artist", artist).Count <= 1 Then ArtistList.Items.Remove(artist)
                If MediaPlayer.MediaCollection.getByAttribute("Genre", genre).Count <= 1 Then GenreList.Items.Remove(genre)
                If album = "" = False Or album Is Nothing = False Then
                    If MediaPlayer.MediaCollection.getByAttribute("Album", album).Count <= 1 Then AlbumList.Items.Remove(album)
                End If
                ' The library's second argument to remove is deleteFile; False keeps the file on
                ' disk, as the confirmation message says.
                MediaPlayer.MediaCollection.remove(MediaPlayer.MediaCollection.getByName(title).Item(0), False)

            Case MsgBoxResult.No
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Edits the tags of one selected song in a window that this handler waits on. If the edit is
    ''' not cancelled, the library lists are reloaded. If a song was playing, its playlist, item and
    ''' position are saved before the reload and restored after it. The grammar is rewritten so the
    ''' new names can be spoken, and speech is restarted to load it.
    ''' </summary>
    Private Sub rmnuEditFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rmnuEditFile.Click
        If SongList.SelectedItems.Count > 1 Then
            MsgBox("Cannot edit more than one song at a time. Please select a single song.")
            Exit Sub
        End If

        Dim frmEdit As New frmEditInfomation
        Dim m As IWMPMedia = MediaPlayer.MediaCollection.getByName(SongList.SelectedItem).Item(0)

        frmEdit.loadInformation(m.getItemInfo("Title").ToString, m.getItemInfo("Artist"), m.getItemInfo("Genre").ToString, m.getItemInfo("Album"), m, m.getItemInfo("SubTitle").ToString)

        frmEdit.Show()
        While frmEdit.Visible = True
            Application.DoEvents()
        End While

        ' The edit window reports cancel through this shared flag, and it is cleared here so the
        ' next edit starts fresh.
        If pVariables.get_Cancel = True Then
            pVariables.set_Cancel(False)
            Exit Sub
        End If

        ' lblStatus is set by PlayStateChange from the state name, so "Playing" is there exactly
        ' when the last reported state was wmppsPlaying.
        If lblStatus.Text = "Playing" Then
            pause()

            Dim savedPosition As Double
            Dim savedPlaylist As WMPLib.IWMPPlaylist
            Dim savedItem As WMPLib.IWMPMedia

            savedPosition = MediaPlayer.controls.currentPosition
            savedPlaylist = MediaPlayer.currentPlaylist
            savedItem = MediaPlayer.controls.currentItem


            ' LoadMediaList replaces currentPlaylist with all audio, which is why the saved
            ' playlist, item and position are put back afterwards in that order. Setting the item
            ' first and the position after lets the seek apply to the restored item.
            Me.LoadMediaList()
            If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
            MediaPlayer.currentPlaylist = savedPlaylist
            MediaPlayer.controls.currentItem = savedItem
            MediaPlayer.controls.currentPosition = savedPosition
            Me.PlayList.Items.Clear()
            updatePlayList() 'update playlist with this MP.currentplaylist
            play()

        Else
            Me.LoadMediaList()
        End If

        Dim spareForm As New frmPeltazoGUI
        Com.writeGrammar(spareForm.MediaPlayer, pVariables.getNickname())
        ' The spare window, never shown, only lends its player, which writeGrammar has started
        ' on the library; it is let go here.
        spareForm.Dispose()
        SpeechController.DisableSpeech()
        SpeechController.InitializeSpeech()

    End Sub

    ''' <summary>
    ''' Jumps to the double-clicked row. With no selection the index is -1; the error is skipped and
    ''' play() resumes whatever is current.
    ''' </summary>
    Private Sub PlayList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayList.DoubleClick
        On Error Resume Next
        MediaPlayer.controls.stop()
        MediaPlayer.controls.currentItem = MediaPlayer.currentPlaylist.item(PlayList.SelectedIndex)

        play()
    End Sub

    ''' <summary>
    ''' Shows genre, artist and length for the play-list row under the pointer. The row is found
    ''' from the last mouseY recorded by PlayList_MouseMove, the item height and the top index.
    ''' </summary>
    Private Sub PlayList_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayList.MouseHover

        ToolTip.RemoveAll()


        ' Integer division maps the pointer to a visible row, offset by the first visible row:
        ' with ItemHeight 13, mouseY 40 and TopIndex 5, 40 \ 13 = 3, so row 8.
        Dim row As Integer = (mouseY \ PlayList.ItemHeight) + PlayList.TopIndex

        ' Below the last row no tooltip is set, and the RemoveAll above has already cleared the
        ' old one.
        If row >= PlayList.Items.Count Then Exit Sub
        On Error Resume Next
        Dim Genre, Artist, Length As String
        Genre = MediaPlayer.currentPlaylist.item(row).getItemInfo("Genre")
        Artist = MediaPlayer.currentPlaylist.item(row).getItemInfo("Artist")
        Length = MediaPlayer.currentPlaylist.item(row).durationString

        ToolTip.SetToolTip(PlayList, "Genre: " & Genre & ControlChars.CrLf & "Artist: " & Artist & ControlChars.CrLf & "Length: " & Length & ControlChars.CrLf)


    End Sub

    Private Sub PlayList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayList.MouseMove

        mouseY = e.Y
    End Sub


    ''' <summary>
    ''' Queues every audio item and starts it through the control directly. PlayStateChange then
    ''' starts the timers and sets the pause image.
    ''' </summary>
    Private Sub mnuPlayAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlayAll.Click
        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByAttribute("MediaType", "audio")
        updatePlayList()
        MediaPlayer.controls.play()
    End Sub

    Private Sub mnuViewGF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewGF.Click
        Dim form As New frmGrammarFile
        form.Show()
    End Sub


    ''' <summary>
    ''' Only the grammar file is written here; unlike the edit and reset paths, speech is not
    ''' restarted afterwards.
    ''' </summary>
    Private Sub mnuWriteGrammar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWriteGrammar.Click
        Com.writeGrammar(MediaPlayer, pVariables.getNickname())
    End Sub

    ''' <summary>
    ''' Opens the options window and waits for it to close. frmOptionsIsActive makes reactivation
    ''' pass focus to the recorded form, and disabling the menu item blocks a second options window
    ''' during the wait. The title and artist texts are saved and written back after the visit, and
    ''' empty labels are hidden meanwhile. Preferences are then reapplied, and a stored playlist,
    ''' song and position are resumed when the options asked for it.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        frmOptionsIsActive = True

        Dim title As String, artist As String

        If lblTitle.Text = "" Then
            lblTitle.Visible = False
        End If

        If lblArtist.Text = "" Then
            lblArtist.Visible = False
        End If

        Dim form As New frmOptions
        form.Tag = "Focus"
        title = lblTitle.Text
        artist = lblArtist.Text
        form.Show()
        MenuItem6.Enabled = False
        While form.Visible = True
            Application.DoEvents()
        End While
        Com.setFormFocus(Me)
        MenuItem6.Enabled = True

        loadLocalPreferences()

        If PlayList.Items.Count > 0 And pVariables.getContinuePlaying() = True Then
            If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
            MediaPlayer.currentPlaylist = pVariables.getCurrentPlaylist()
            MediaPlayer.controls.currentItem = pVariables.getCurrentSong()
            MediaPlayer.controls.currentPosition = pVariables.getCurrentMarker()
            play()
            ' Resumed once; a later visit that stores nothing leaves playback as it is.
            pVariables.setContinuePlaying(False)
        End If

        frmOptionsIsActive = False
        lblTitle.Text = title
        lblArtist.Text = artist
        lblTitle.Visible = True
        lblArtist.Visible = True
    End Sub

    ''' <summary>
    ''' Removes the player's "AllAudioMusic" playlist before shutting down. When no such playlist
    ''' exists, the failing lookup is skipped and closingTime still runs.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        On Error Resume Next
        MediaPlayer.playlistCollection.remove(MediaPlayer.playlistCollection.getByName("AllAudioMusic").Item(0))
        closingTime()
    End Sub


    Private Sub mnuMaxi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub mnuMini_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMini.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub mnuRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestore.Click
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Shows only the genre list, and only while the library view is active. Clicking the item that
    ''' is already checked does nothing, so one view stays selected. The label is plural only above
    ''' one, so an empty list reads "0 Genre".
    ''' </summary>
    Private Sub mnuGenres_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGenres.Click
        If mnuViewMedia.Checked = False Then Exit Sub
        Select Case mnuGenres.Checked
            Case False
                mnuGenres.Checked = True
                mnuArtists.Checked = False
                mnuSongs.Checked = False
                mnuAlbums.Checked = False
                SongList.Visible = False
                ArtistList.Visible = False
                GenreList.Visible = True
                AlbumList.Visible = False
                If GenreList.Items.Count > 1 Then
                    lblSongCount.Text = CStr(GenreList.Items.Count) + " Genres"

                Else

                    lblSongCount.Text = CStr(GenreList.Items.Count) + " Genre"
                End If

            Case True

        End Select

    End Sub

    ''' <summary>
    ''' Same as mnuGenres_Click for the artist list.
    ''' </summary>
    Private Sub mnuArtists_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuArtists.Click
        If mnuViewMedia.Checked = False Then Exit Sub
        Select Case mnuArtists.Checked
            Case False
                mnuArtists.Checked = True
                mnuGenres.Checked = False
                mnuSongs.Checked = False
                mnuAlbums.Checked = False
                SongList.Visible = False
                ArtistList.Visible = True
                GenreList.Visible = False
                AlbumList.Visible = False
                If ArtistList.Items.Count > 1 Then
                    lblSongCount.Text = CStr(ArtistList.Items.Count) + " Artists"

                Else

                    lblSongCount.Text = CStr(ArtistList.Items.Count) + " Artist"
                End If
            Case True

        End Select
    End Sub


    ''' <summary>
    ''' Same as mnuGenres_Click for the song list. Unlike loadSongList, an empty list reads "0 Song"
    ''' here.
    ''' </summary>
    Private Sub mnuSongs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSongs.Click
        If mnuViewMedia.Checked = False Then Exit Sub
        Select Case mnuSongs.Checked
            Case False
                mnuSongs.Checked = True
                mnuArtists.Checked = False
                mnuGenres.Checked = False
                mnuAlbums.Checked = False
                SongList.Visible = True
                ArtistList.Visible = False
                GenreList.Visible = False
                AlbumList.Visible = False
                If SongList.Items.Count > 1 Then
                    lblSongCount.Text = CStr(SongList.Items.Count) + " Songs"

                Else

                    lblSongCount.Text = CStr(SongList.Items.Count) + " Song"
                End If
            Case True

        End Select
    End Sub

    ''' <summary>
    ''' The item is only enabled while playing, as set by mnuPlayer_Popup. Before going full screen
    ''' the control is enabled.
    ''' </summary>
    Private Sub mnuFullScreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFullScreen.Click
        If mnuFullScreen.Checked = True Then
            MediaPlayer.fullScreen = False
        Else
            MediaPlayer.enabled = True
            MediaPlayer.fullScreen = True
        End If
    End Sub

    ''' <summary>
    ''' shuffle keeps the menu check, button image, player mode and stored preference together.
    ''' Unlike the button, this path does not set updatePrefs.
    ''' </summary>
    Private Sub mnuShuffle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShuffle.Click
        Select Case mnuShuffle.Checked
            Case False
                shuffle(True)

            Case True
                shuffle(False)

        End Select
    End Sub

    Private Sub mnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdd.Click
        Dim frm As New frmAddFiles
        frm.Show()
    End Sub

    ''' <summary>
    ''' Looks for a PlayList row equal to songName and plays the playlist item at the same index.
    ''' Playback is stopped and the button reset first, so play() starts from a known state. Returns
    ''' False, leaving playback untouched, when no row matches. Used by the Song speech command and
    ''' by "Play DVD" with "Title 1".
    ''' </summary>
    Public Function eventFindSongInPlayList(ByVal songName As String) As Boolean
        Dim i As Integer
        For i = 0 To Me.PlayList.Items.Count - 1
            If Me.PlayList.Items.Item(i) = songName Then
                Me.PlayList.SelectedIndex = i
                MediaPlayer.controls.stop()
                cmdPlay.Image = Me.imgPlay.Images(0)
                playstate = "Paused"

                MediaPlayer.controls.playItem(MediaPlayer.currentPlaylist.item(i))
                play()

                Return True
            End If
        Next i
        Return False
    End Function
    ''' <summary>
    ''' One frmCredits window serves both credits and about. This path shows the eight credit labels
    ''' at left 28 and hides the about labels. The button caption is set to "About".
    ''' </summary>
    Private Sub mnuCredits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCredits.Click
        Dim credits As New frmCredits
        credits.Show()
        credits.lblAbout1.Visible = False
        credits.lblAbout2.Visible = False
        credits.lblAbout3.Visible = False

        credits.lblCredits.Visible = True
        credits.lblcredits2.Visible = True
        credits.lblcredits3.Visible = True
        credits.lblcredits4.Visible = True
        credits.lblcredits5.Visible = True
        credits.lblCredits6.Visible = True
        credits.lblCredits7.Visible = True
        credits.lblCredits8.Visible = True

        credits.lblCredits.Left = 28
        credits.lblcredits2.Left = 28
        credits.lblcredits3.Left = 28
        credits.lblcredits4.Left = 28
        credits.lblcredits5.Left = 28
        credits.lblCredits6.Left = 28
        credits.lblCredits7.Left = 28
        credits.lblCredits8.Left = 28

        credits.cmdCredits.Text = "About"
        credits.Text = "Credits"
    End Sub

    ''' <summary>
    ''' Reverse of mnuCredits_Click: the credit labels are hidden and the three about labels shown.
    ''' </summary>
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim about As New frmCredits
        about.Show()
        about.lblCredits.Visible = False
        about.lblcredits2.Visible = False
        about.lblcredits3.Visible = False
        about.lblcredits4.Visible = False
        about.lblcredits5.Visible = False
        about.lblCredits6.Visible = False
        about.lblCredits7.Visible = False
        about.lblCredits8.Visible = False

        about.lblAbout1.Visible = True
        about.lblAbout2.Visible = True
        about.lblAbout3.Visible = True

        about.Text = "About"
    End Sub

    Private Sub mnuCommands_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommands.Click
        ' Opens the command help page from the program folder with whatever the shell associates
        ' with .html.
        Process.Start(Application.StartupPath & "\peltazo commands.html")
    End Sub

    ''' <summary>
    ''' Starts shutdown without closing anything itself. The goodbye is spoken with the computer
    ''' voice, whose default Speak returns after speaking, or played from the recorded file.
    ''' Preferences are written only if something marked them changed. tmrClose is then started from
    ''' a count of 0 and performs the actual exit.
    ''' </summary>
    Private Sub closingTime()
        If pVariables.getAudioReco() = True Then
            If pVariables.get_Voice() = "Computer" Then
                Dim somevoice As New SpeechLib.SpVoiceClass
                somevoice.Speak(pVariables.get_Goodbye())
                somevoice = Nothing
            Else
                Dim player As New SoundPlayer(pVariables.getp_Goodbye)
                player.PlaySound()
            End If
        End If
        If updatePrefs = True Then
            Com.updateAIEKONpref()
        End If
        time = 0
        tmrClose.Enabled = True
        tmrClose.Start()

    End Sub

    ''' <summary>
    ''' The context menu opens at the click point only when something is selected. Any button press
    ''' with a selection also enables the pronounce-title item.
    ''' </summary>
    Private Sub SongList_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SongList.MouseDown
        Dim pnt As New Point
        pnt.X = e.X
        pnt.Y = e.Y
        If SongList.SelectedItems.Count < 1 Then Exit Sub
        If e.Button = MouseButtons.Right Then
            Me.rmnuSongs.Show(SongList, pnt)
        End If
        Me.mnuProSong.Enabled = True
    End Sub

    ''' <summary>
    ''' Right-click opens the playlist menu at the pointer, whatever is selected.
    ''' </summary>
    Private Sub PlayList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayList.MouseDown
        Dim pnt As New Point
        pnt.X = e.X
        pnt.Y = e.Y
        If e.Button = MouseButtons.Right Then
            Me.rmnuPlayList.Show(PlayList, pnt)
        End If
    End Sub

    Private Sub rmnuPLplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rmnuPLplay.Click
        PlayList_DoubleClick(sender, e)

    End Sub

    ''' <summary>
    ''' Removes the selected row from PlayList and its media from the current playlist. The media is
    ''' found by name in the whole collection, taking the first match. After removal the selection
    ''' moves to the row above, unless the first row was removed.
    ''' </summary>
    Private Sub rmnuPLremove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rmnuPLremove.Click
        Dim m As WMPLib.IWMPMedia
        m = Me.MediaPlayer.mediaCollection.getByName(PlayList.SelectedItem).Item(0)

        Dim index As Integer = PlayList.SelectedIndex

        PlayList.Items.RemoveAt(PlayList.SelectedIndex)
        Me.PlayList.Refresh()
        If index <> 0 Then
            Me.PlayList.SelectedIndex = index - 1
            Me.MediaPlayer.currentPlaylist.removeItem(m)
        Else
            Me.MediaPlayer.currentPlaylist.removeItem(m)
        End If
    End Sub

    ''' <summary>
    ''' Opens the tag editor without waiting. Unlike rmnuEditFile_Click, lists and grammar are not
    ''' refreshed afterwards.
    ''' </summary>
    Private Sub rmnuPLedit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rmnuPLedit.Click
        Dim frmEdit As New frmEditInfomation
        Dim m As IWMPMedia = MediaPlayer.MediaCollection.getByName(PlayList.SelectedItem).Item(0)

        frmEdit.loadInformation(m.getItemInfo("Title").ToString, m.getItemInfo("Artist").ToString, m.getItemInfo("Genre").ToString, m.getItemInfo("Album").ToString, m, m.getItemInfo("SubTitle").ToString)
        frmEdit.Show()

    End Sub

    ''' <summary>
    ''' Opens the speech control panel applet shipped in the program folder.
    ''' </summary>
    Private Sub mnuSpeechOpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpeechOpt.Click
        Dim shell As New Shell32.Shell()
        shell.ControlPanelItem(Application.StartupPath & "\sapi.cpl")
        shell = Nothing
    End Sub


    ''' <summary>
    ''' Reads the current title aloud with the first installed voice. Music drops to volume 20 while
    ''' speaking, and because Speak returns after speaking, the stored volume is restored only once
    ''' the voice finishes. Errors are skipped, so the restore line still runs after a failure.
    ''' </summary>
    Private Sub mnuProSong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProSong.Click
        On Error Resume Next
        Dim voice As New SpeechLib.SpVoiceClass


        MediaPlayer.settings.volume = 20
        voice.Voice = voice.GetVoices("", "").Item(0)
        If Len(lblTitle.Text) > 0 Then
            voice.Speak(lblTitle.Text)
        Else
            voice.Speak("There is no current title.")
        End If
        MediaPlayer.settings.volume = pVariables.get_VolumeLevel()

    End Sub

    ''' <summary>
    ''' Same as mnuProSong_Click for the artist label.
    ''' </summary>
    Private Sub mnuProArtist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProArtist.Click
        On Error Resume Next
        Dim voice As New SpeechLib.SpVoiceClass
        voice.Voice = voice.GetVoices("", "").Item(0)

        MediaPlayer.settings.volume = 20
        If Len(lblArtist.Text) > 0 Then
            voice.Speak(lblArtist.Text)
        Else
            voice.Speak("There is no current artist")
        End If
        MediaPlayer.settings.volume = pVariables.get_VolumeLevel()
    End Sub

    ''' <summary>
    ''' Same pattern, but the genre comes from the player's current media rather than a label.
    ''' </summary>
    Private Sub mnuProGenre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProGenre.Click
        On Error Resume Next
        Dim voice As New SpeechLib.SpVoiceClass
        voice.Voice = voice.GetVoices("", "").Item(0)
        MediaPlayer.settings.volume = 20
        If Len(MediaPlayer.currentMedia.getItemInfo("Genre")) > 0 Then
            voice.Speak(MediaPlayer.currentMedia.getItemInfo("Genre"))
        Else
            voice.Speak("There is no current media.")
        End If
        MediaPlayer.settings.volume = pVariables.get_VolumeLevel()
    End Sub

    ''' <summary>
    ''' Pressing in the artist list enables its pronounce item; it stays enabled afterwards.
    ''' </summary>
    Private Sub ArtistList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ArtistList.MouseDown
        Me.mnuProArtist.Enabled = True
    End Sub

    Private Sub GenreList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GenreList.MouseDown
        Me.mnuProGenre.Enabled = True
    End Sub

    Private Sub mnuViewMedia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewMedia.Click
        ViewMedia()
    End Sub

    Private Sub mnuViewVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewVideo.Click
        ViewVideo()
    End Sub


    ''' <summary>
    ''' Library layout. PlayList moves to the right half, the video control is hidden and moved
    ''' aside, and lblShowing offers "Video" with its Tag recording the current view. The first
    ''' three items of the second main menu are scanned by position: the checked one shows songs at
    ''' 0, artists at 1 or genres at 2. The album list follows its own menu check.
    ''' </summary>
    Private Sub ViewMedia()
        mnuViewMedia.Checked = True
        mnuViewVideo.Checked = False

        Me.lblPlaySongs.Visible = True
        Me.lblSongCount.Visible = True
        PlayList.Left = 292
        PlayList.Width = 288


        AlbumList.Visible = mnuAlbums.Checked
        Dim filter As Integer
        For filter = 0 To 2
            Select Case MainMenu.MenuItems.Item(1).MenuItems.Item(filter).Checked
                Case False
                Case True
                    Select Case filter
                        Case 0
                            SongList.Visible = True
                            GenreList.Visible = False
                            ArtistList.Visible = False
                        Case 1
                            SongList.Visible = False
                            GenreList.Visible = False
                            ArtistList.Visible = True
                        Case 2
                            SongList.Visible = False
                            GenreList.Visible = True
                            ArtistList.Visible = False
                    End Select

            End Select

        Next

        MediaPlayer.Visible = False
        MediaPlayer.Left = 640
        Me.lblShowing.Text = "Video"
        lblShowing.Tag = "Showing Library"

    End Sub


    ''' <summary>
    ''' Video layout. The player control is placed at 204,88 with height 353. The library lists and
    ''' counts are hidden, and PlayList shrinks to a 200-pixel column at the left. The Tag set at
    ''' the end lets lblShowing_Click switch back.
    ''' </summary>
    Private Sub ViewVideo()
        mnuViewMedia.Checked = False
        mnuViewVideo.Checked = True
        MediaPlayer.Visible = True ' just shows it. not starts it.


        MediaPlayer.Left = 204
        MediaPlayer.Top = 88
        MediaPlayer.Height = 353
        lblSongCount.Visible = False
        lblPlaySongs.Visible = False


        SongList.Visible = False
        GenreList.Visible = False
        ArtistList.Visible = False
        AlbumList.Visible = False

        PlayList.Left = 4
        PlayList.Width = 200


        Me.lblShowing.Text = "Library"
        lblShowing.Tag = "Showing Video"

    End Sub

    ''' <summary>
    ''' Moves to the previous item and resets the slider; PlayStateChange updates the button and
    ''' labels once the new item starts.
    ''' </summary>
    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        MediaPlayer.controls.previous()
        Slider.eventStop()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click

        MediaPlayer.controls.next()

        Slider.eventStop()
    End Sub

    ''' <summary>
    ''' Pauses while playing and plays from paused, stopped or ready. Any other state, such as
    ''' transitioning or buffering, ignores the click.
    ''' </summary>
    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click

        Select Case MediaPlayer.playState
            Case WMPPlayState.wmppsPlaying
                Call pause()
            Case WMPPlayState.wmppsPaused
                Call play()
            Case WMPPlayState.wmppsStopped

                Call play()
            Case WMPPlayState.wmppsReady
                Call play()
        End Select


    End Sub

    ''' <summary>
    ''' Stops playback and resets the button and slider; the position timer is left to its own
    ''' handler.
    ''' </summary>
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        MediaPlayer.controls.stop()
        cmdPlay.Image = Me.imgPlay.Images(0)
        playstate = "Paused"

        Slider.eventStop()

    End Sub

    ''' <summary>
    ''' Shows the playing position and stops once the position reaches the media's duration.
    ''' </summary>
    Private Sub timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timer.Tick
        ' Errors, such as having no current media, land at Err_Handler, which stops the timer and
        ' shows zero time.
        On Error GoTo Err_Handler
        If MediaPlayer.controls.currentPosition >= MediaPlayer.currentMedia.duration Then
            timer.Stop()
        End If
        lblDuration.Text = MediaPlayer.controls.currentPositionString
        ' Compares the position as text. For "mm:ss" strings, text order matches time order, so
        ' "00:03" > "00:02" stops tmrMuteCheck about two seconds into each track.
        If MediaPlayer.controls.currentPositionString > "00:02" Then
            tmrMuteCheck.Stop()
        End If
        Exit Sub

Err_Handler: timer.Stop()
        lblDuration.Text = "00:00"
        Exit Sub
    End Sub

    ''' <summary>
    ''' The position timer stops first so the duration label freezes at the pause point. Image 0 is
    ''' the play icon, and the tooltip now offers "Play".
    ''' </summary>
    Public Sub pause()
        timer.Stop()
        MediaPlayer.controls.pause()
        ToolTip.SetToolTip(Me.cmdPlay, "Play")
        cmdPlay.Image = Me.imgPlay.Images(0)
        playstate = "Paused"


        Slider.eventPause()
    End Sub

    ''' <summary>
    ''' Starts the position timer and playback and shows the pause icon, image 2. When minimized,
    ''' the window caption becomes, for example, "Title by Artist".
    ''' </summary>
    Private Sub play()

        timer.Start()
        MediaPlayer.controls.play()
        ToolTip.SetToolTip(Me.cmdPlay, "Pause")
        cmdPlay.Image = Me.imgPlay.Images(2)
        playstate = "Playing"

        Slider.eventStart()

        If WindowState = FormWindowState.Minimized Then
            Me.Text = Me.lblTitle.Text & " by " & Me.lblArtist.Text

        End If
    End Sub

    ''' <summary>
    ''' Applies a shuffle value everywhere it is mirrored: button image (0 off, 2 on, 1 on hover),
    ''' player shuffle mode, menu check and stored preference. loadLocalPreferences uses it to apply
    ''' the saved value at start.
    ''' </summary>
    Private Sub shuffle(ByVal newValue As Boolean)

        Select Case newValue

            Case (False)
                cmdShuffle.Image = Me.imgShuffle.Images(0)
                MediaPlayer.settings.setMode("Shuffle", False)
                mnuShuffle.Checked = False
                pVariables.set_Shuffle(False)
            Case (True)
                cmdShuffle.Image = Me.imgShuffle.Images(2)
                MediaPlayer.settings.setMode("Shuffle", True)
                mnuShuffle.Checked = True
                pVariables.set_Shuffle(True)
        End Select

    End Sub



    ''' <summary>
    ''' Restarting the recognizer also reloads whatever grammar file is current.
    ''' </summary>
    Private Sub mnuEnaSpeech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnaSpeech.Click
        SpeechController.DisableSpeech()
        SpeechController.InitializeSpeech()
    End Sub

    Private Sub mnuMissSongs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMissSongs.Click
        Dim frm As New frmMissingInfo
        frm.Show()
    End Sub

    ''' <summary>
    ''' While the options window is open, activating this form passes focus on to the form Com
    ''' recorded. Otherwise this form is recorded as focused, which the "Close" speech command
    ''' checks.
    ''' </summary>
    Private Sub frmPeltazoGUI_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If frmOptionsIsActive = True Then
            Dim focusedForm As Form = Com.getFormFocus
            focusedForm.Focus()
        Else
            Com.setFormFocus(Me)
        End If

    End Sub

    Private Sub cmdPrev_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrev.MouseEnter

        ' imgNextPrev holds next at 0 and 1 (normal, hover) and previous at 2 and 3.
        cmdPrev.Image = imgNextPrev.Images.Item(3)
    End Sub

    Private Sub cmdPrev_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrev.MouseLeave
        cmdPrev.Image = imgNextPrev.Images.Item(2)
    End Sub

    Private Sub cmdNext_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.MouseEnter
        cmdNext.Image = imgNextPrev.Images.Item(1)
    End Sub

    Private Sub cmdNext_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.MouseLeave
        cmdNext.Image = imgNextPrev.Images.Item(0)
    End Sub

    Private Sub cmdPlay_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlay.MouseEnter
        ' From the images set in play and pause: 0 play, 1 play hovered, 2 pause, 3 pause hovered.
        Select Case playstate
            Case "Playing"
                cmdPlay.Image = Me.imgPlay.Images(3)
            Case "Paused"
                cmdPlay.Image = Me.imgPlay.Images(1)
        End Select
    End Sub

    Private Sub cmdPlay_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlay.MouseLeave
        Select Case playstate
            Case "Playing"
                cmdPlay.Image = Me.imgPlay.Images(2)
            Case "Paused"
                cmdPlay.Image = Me.imgPlay.Images(0)
        End Select
    End Sub

    Private Sub cmdStop_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.MouseEnter
        cmdStop.Image = imgStop.Images(1)
    End Sub

    Private Sub cmdStop_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStop.MouseLeave
        cmdStop.Image = imgStop.Images(0)
    End Sub
    'cmdshuffle-----------------------------
    Private Sub cmdShuffle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShuffle.Click
        ' Toggles shuffle from the menu check, updates the tooltip, and marks preferences changed
        ' so closingTime saves them.
        Select Case Me.mnuShuffle.Checked
            Case False
                shuffle(True)
                ToolTip.SetToolTip(Me.cmdShuffle, "Turn Shuffle Off")
            Case True
                shuffle(False)
                ToolTip.SetToolTip(Me.cmdShuffle, "Turn Shuffle On")
        End Select

        updatePrefs = True
    End Sub

    Private Sub cmdShuffle_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShuffle.MouseLeave
        ' Puts back the off or on image after the hover image 1.
        Select Case mnuShuffle.Checked
            Case False
                cmdShuffle.Image = Me.imgShuffle.Images(0)
            Case True
                cmdShuffle.Image = Me.imgShuffle.Images(2)
        End Select
    End Sub

    Private Sub cmdShuffle_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShuffle.MouseEnter
        cmdShuffle.Image = Me.imgShuffle.Images(1)
    End Sub

    ''' <summary>
    ''' Acts on each recognized phrase, choosing by command type from the speech controller. Song,
    ''' artist, genre and album names load matching items into PlayList. Song tries a row in
    ''' PlayList first, then items by name, then items whose Subtitle is "&lt;Yes&gt;" followed by
    ''' the phrase. Command phrases drive playback, sound, views, volume and spoken status answers.
    ''' Voice feedback comes from the computer voice or a recorded file, as the preference says.
    ''' </summary>
    Private Sub SpeechController_Recognition() Handles SpeechController.Recognition
        Select Case Me.SpeechController.getCommandType()
            Case "Song"
                If eventFindSongInPlayList(Me.SpeechController.getPhrase()) = False Then
                    pVariables.setTransitioning(True)
                    If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
                    MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByName(SpeechController.getPhrase())
                    ' A name lookup that finds nothing falls back to the Subtitle attribute
                    ' search.
                    If MediaPlayer.currentPlaylist.count = 0 Then
                        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
                        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByAttribute("Subtitle", "<Yes>" & SpeechController.getPhrase())
                    End If
                    updatePlayList() ' update playlist with this MP.currentplaylist
                    pVariables.setTransitioning(False)
                End If

                ' Found or not-found feedback is chosen from the player's state. Any state other
                ' than Undefined counts as found.
                If MediaPlayer.playState <> WMPPlayState.wmppsUndefined Then
                    If pVariables.getAudioReco() Then
                        If pVariables.get_Voice() = "Computer" Then
                            Dim somevoice As New SpeechLib.SpVoiceClass
                            somevoice.Speak(pVariables.get_sf())
                            somevoice = Nothing
                        Else
                            Dim player As New SoundPlayer(pVariables.getp_SongFound)
                            player.PlaySound()
                        End If
                    End If
                Else
                    If pVariables.getAudioReco() Then
                        If pVariables.get_Voice() = "Computer" Then
                            Dim somevoice As New SpeechLib.SpVoiceClass
                            somevoice.Speak(pVariables.get_snf())
                            somevoice = Nothing
                        Else
                            Dim player As New SoundPlayer(pVariables.getp_SongNotFound)
                            player.PlaySound()
                        End If
                    End If
                End If

            ' Artist, genre and album commands only fill PlayList; playback does not change.
            Case "Artist"
                pVariables.setTransitioning(True)
                If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
                MediaPlayer.currentPlaylist = Me.MediaPlayer.mediaCollection.getByAuthor(Me.SpeechController.getPhrase())
                Me.PlayList.Items.Clear()
                updatePlayList()
                pVariables.setTransitioning(False)
            Case "Genre"
                pVariables.setTransitioning(True)
                If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
                MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByGenre(SpeechController.getPhrase())
                PlayList.Items.Clear()
                updatePlayList()
                pVariables.setTransitioning(False)
            Case "Album"
                pVariables.setTransitioning(True)
                If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
                MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByAlbum(SpeechController.getPhrase())
                PlayList.Items.Clear()
                updatePlayList()
                pVariables.setTransitioning(False)
            Case "Command"
                Select Case SpeechController.getPhrase()
                    ' Plays the first drive whose disc has any tracks and stops looking after it.
                    Case "Play CD"
                        Dim i As Integer
                        For i = 0 To MediaPlayer.cdromCollection.count - 1
                            If MediaPlayer.cdromCollection.item(i).playlist.count <> 0 Then

                                MediaPlayer.currentPlaylist = MediaPlayer.cdromCollection.item(i).playlist
                                lblCD.Text = "[" & MediaPlayer.cdromCollection.item(i).driveSpecifier & "] " & MediaPlayer.cdromCollection.item(i).playlist.name
                                updatePlayList()
                                play()
                                Exit For
                            End If

                        Next i
                    ' Picks the first drive whose playlist name is "Unknown DVD" and starts its
                    ' "Title 1" row.
                    Case "Play DVD"
                        Dim i As Integer
                        For i = 0 To MediaPlayer.cdromCollection.count - 1
                            If MediaPlayer.cdromCollection.item(i).playlist.name = "Unknown DVD" Then
                                MediaPlayer.currentPlaylist = MediaPlayer.cdromCollection.item(i).playlist
                                lblCD.Text = "[" & MediaPlayer.cdromCollection.item(i).driveSpecifier & "]" & MediaPlayer.cdromCollection.item(i).playlist.name
                                updatePlayList()
                                eventFindSongInPlayList("Title 1")
                                Exit For
                            End If
                        Next

                    ' Feedback is spoken before acting, and the computer voice waits until it
                    ' finishes.
                    Case "Play"
                        If pVariables.getAudioReco() = True Then
                            If pVariables.get_Voice() = "Computer" Then
                                Dim somevoice As New SpeechLib.SpVoiceClass
                                somevoice.Speak(pVariables.get_play())
                                somevoice = Nothing
                            Else
                                Dim player As New SoundPlayer(pVariables.getp_Playing)
                                player.PlaySound()
                            End If
                        End If
                        play()

                    Case "Stop"
                        If pVariables.getAudioReco() = True Then
                            If pVariables.get_Voice() = "Computer" Then
                                Dim somevoice As New SpeechLib.SpVoiceClass
                                somevoice.Speak(pVariables.get_stop())
                                somevoice = Nothing
                            Else
                                Dim player As New SoundPlayer(pVariables.getp_Stopped)
                                player.PlaySound()
                            End If
                        End If
                        ' Same steps as cmdStop_Click, after the feedback.
                        MediaPlayer.controls.stop()
                        cmdPlay.Image = Me.imgPlay.Images(0)
                        playstate = "Paused"
                        Slider.eventStop()


                    Case "Next"
                        If pVariables.getAudioReco() = True Then
                            If pVariables.get_Voice() = "Computer" Then
                                Dim somevoice As New SpeechLib.SpVoiceClass
                                somevoice.Speak(pVariables.get_next())
                                somevoice = Nothing
                            Else
                                Dim player As New SoundPlayer(pVariables.getp_Next)
                                player.PlaySound()
                            End If
                        End If
                        MediaPlayer.controls.next()
                        Slider.eventStop()


                    Case "Previous"
                        If pVariables.getAudioReco() = True Then
                            If pVariables.get_Voice() = "Computer" Then
                                Dim somevoice As New SpeechLib.SpVoiceClass
                                somevoice.Speak(pVariables.get_previous())
                                somevoice = Nothing
                            Else
                                Dim player As New SoundPlayer(pVariables.getp_Previous)
                                player.PlaySound()
                            End If
                        End If
                        MediaPlayer.controls.previous()
                        Slider.eventStop()

                    Case "Pause"
                        If pVariables.getAudioReco() = True Then
                            If pVariables.get_Voice() = "Computer" Then
                                Dim somevoice As New SpeechLib.SpVoiceClass
                                somevoice.Speak(pVariables.get_pause())
                                somevoice = Nothing
                            Else
                                Dim player As New SoundPlayer(pVariables.getp_Paused)
                                player.PlaySound()
                            End If
                        End If
                        pause()

                    Case "Sound Off"
                        ' Same state changes as imgVolume_Click: player mute, menu check, icon 4,
                        ' tooltip and isMute.
                        MediaPlayer.settings.mute = True
                        Me.mnuSoundOff.Checked = True
                        Me.imgVolume.Image = Me.imgCD.Images(4)
                        Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound On")
                        Me.isMute = True

                    Case "Sound On"
                        MediaPlayer.settings.mute = False
                        Me.mnuSoundOff.Checked = False
                        Me.imgVolume.Image = Me.imgCD.Images(3)
                        Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound Off")
                        Me.isMute = False

                    Case "Shuffle On"
                        Me.shuffle(True)
                    Case "Shuffle Off"
                        Me.shuffle(False)

                    ' Full screen is switched only while something is playing.
                    Case "Full Screen"
                        If Me.MediaPlayer.playState = WMPPlayState.wmppsPlaying Then
                            MediaPlayer.fullScreen = True
                        End If

                    Case "Restore"
                        If Me.MediaPlayer.playState = WMPPlayState.wmppsPlaying Then
                            MediaPlayer.fullScreen = False
                        End If
                        ' A minimized window is restored, and the custom Slider and VolumeMarker
                        ' are repainted with it.
                        If Me.WindowState = FormWindowState.Minimized Then
                            Me.WindowState = FormWindowState.Normal
                        End If
                        Me.Refresh()
                        Me.VolumeMarker.Refresh()
                        Me.Slider.Refresh()
                    Case "Minimize"
                        Me.WindowState = FormWindowState.Minimized
                    Case "Play All"

                        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
                        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByAttribute("MediaType", "audio")
                        updatePlayList()
                        MediaPlayer.controls.play()

                    ' Switches lists directly; unlike the menu handlers, this works from either
                    ' view and leaves the count label unchanged.
                    Case ("View Artists")
                        Me.ArtistList.Visible = True
                        Me.SongList.Visible = False
                        Me.GenreList.Visible = False
                        Me.mnuGenres.Checked = False
                        Me.mnuArtists.Checked = True
                        Me.mnuSongs.Checked = False
                        Me.AlbumList.Visible = False
                        Me.mnuAlbums.Checked = False

                    Case ("View Genres")
                        Me.ArtistList.Visible = False
                        Me.SongList.Visible = False
                        Me.GenreList.Visible = True
                        Me.mnuGenres.Checked = True
                        Me.mnuArtists.Checked = False
                        Me.mnuSongs.Checked = False
                        Me.AlbumList.Visible = False
                        Me.mnuAlbums.Checked = False
                    Case ("View Songs")
                        Me.ArtistList.Visible = False
                        Me.SongList.Visible = True
                        Me.GenreList.Visible = False
                        Me.mnuGenres.Checked = False
                        Me.mnuArtists.Checked = False
                        Me.mnuSongs.Checked = True
                        Me.AlbumList.Visible = False
                        Me.mnuAlbums.Checked = False
                    Case ("View Albums")
                        Me.ArtistList.Visible = False
                        Me.SongList.Visible = False
                        Me.GenreList.Visible = False
                        Me.mnuGenres.Checked = False
                        Me.mnuArtists.Checked = False
                        Me.mnuSongs.Checked = False
                        Me.AlbumList.Visible = True
                        Me.mnuAlbums.Checked = True

                    Case ("View Grammar")

                        Dim frm As New frmGrammarFile
                        frm.Show()
                    Case ("View Commands")
                        Dim frm As New frmCommands
                        frm.Show()
                    Case ("View Media")
                        ViewMedia()
                    Case ("View Visualizations")
                        ViewVideo()
                    Case ("View Library")
                        ViewMedia()
                    Case ("View Video")
                        ViewVideo()
                    Case ("Exit")
                        closingTime()
                    Case ("Close")
                        ' Closes the window Com recorded as focused unless that is this main
                        ' window, then records this window as focused.
                        If Com.getFormFocus().Name = Me.Name Then
                            Exit Sub
                        Else
                            Com.getFormFocus().Close()
                            Com.setFormFocus(Me)

                        End If
                    Case ("View Excluded Media")
                        Dim frm As New frmMissingInfo
                        frm.Show()
                    ' Each volume step sets the player and moves the marker to the same value; the
                    ' marker's change event then marks preferences changed.
                    Case "Volume 10"
                        MediaPlayer.settings.volume = 10
                        Me.VolumeMarker.changeVolume(10)
                    Case "Volume 20"
                        MediaPlayer.settings.volume = 20
                        Me.VolumeMarker.changeVolume(20)
                    Case "Volume 30"
                        MediaPlayer.settings.volume = 30
                        Me.VolumeMarker.changeVolume(30)
                    Case "Volume 40"
                        MediaPlayer.settings.volume = 40
                        Me.VolumeMarker.changeVolume(40)
                    Case "Volume 50"
                        MediaPlayer.settings.volume = 50
                        Me.VolumeMarker.changeVolume(50)
                    Case "Volume 60"
                        MediaPlayer.settings.volume = 60
                        Me.VolumeMarker.changeVolume(60)
                    Case "Volume 70"
                        MediaPlayer.settings.volume = 70
                        Me.VolumeMarker.changeVolume(70)
                    Case "Volume 80"
                        MediaPlayer.settings.volume = 80
                        Me.VolumeMarker.changeVolume(80)
                    Case "Volume 90"
                        MediaPlayer.settings.volume = 90
                        Me.VolumeMarker.changeVolume(90)
                    Case "Volume 100"
                        MediaPlayer.settings.volume = 100
                        Me.VolumeMarker.changeVolume(100)
                    ' Answers use the shared voice created at load. When muted it answers "No"
                    ' without touching the volume; otherwise music drops to 20 while it says
                    ' "Yes".
                    Case "Icon, is the sound on?"
                        If MediaPlayer.settings.mute = True Then
                            Forms.voice.Speak("No")
                        Else
                            MediaPlayer.settings.volume = 20
                            Forms.voice.Speak("Yes")
                            MediaPlayer.settings.volume = pVariables.get_VolumeLevel()

                        End If
                    Case "Icon, what's playing?"
                        MediaPlayer.settings.volume = 20

                        If MediaPlayer.playState = WMPPlayState.wmppsPlaying Then
                            Forms.voice.Speak(Me.lblTitle.Text & " by " & Me.lblArtist.Text)
                        Else
                            Forms.voice.Speak("Nothing is currently playing.")
                        End If
                        MediaPlayer.settings.volume = pVariables.get_VolumeLevel()
                    Case "Icon, what's your status?"
                        MediaPlayer.settings.volume = 20
                        Forms.voice.Speak("I am " & Me.lblStatus.Text)
                        MediaPlayer.settings.volume = pVariables.get_VolumeLevel()


                End Select

        End Select
    End Sub




    Private Sub mnuCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommand.Click
        Dim form As New frmCommands
        form.Show()
    End Sub

    ''' <summary>
    ''' Full screen is offered in the menu only while something is playing.
    ''' </summary>
    Private Sub mnuPlayer_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPlayer.Popup

        Select Case MediaPlayer.playState
            Case WMPPlayState.wmppsPlaying
                mnuFullScreen.Enabled = True
            Case Else
                mnuFullScreen.Enabled = False
        End Select
    End Sub


    ''' <summary>
    ''' Closing is cancelled unless tmrClose is running. The form shuts down through closingTime,
    ''' which speaks the goodbye and saves changed preferences, and tmrClose does the actual exit.
    ''' </summary>
    Private Sub frmPeltazoGUI_Closing(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing

        ' During tmrClose's Application.Exit the timer is still enabled, so that close goes
        ' through. Any earlier close is cancelled and routed to closingTime.
        If tmrClose.Enabled = True Then Exit Sub
        e.Cancel = True
        closingTime()

    End Sub
    ''' <summary>
    ''' Without audio feedback the first tick exits. Otherwise the count goes from 0 to 10 over ten
    ''' ticks, and the eleventh tick exits, leaving the goodbye ten ticks to play.
    ''' </summary>
    Private Sub tmrClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClose.Tick
        If pVariables.getAudioReco() = False Then
            Application.Exit()
        End If
        If time < 10 Then
            time = time + 1
        Else
            Application.Exit()
            tmrClose.Stop()
            tmrClose.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors each player state change in the window. Unless a playlist swap set the transitioning
    ''' flag, the status, title and artist labels are refreshed first. Status is the state name
    ''' without its five-letter prefix: "wmppsPlaying" becomes "Playing". Any error, such as no
    ''' current media, goes to Err_Handler. That handler resets the controls and falls back to the
    ''' first playlist in the player's collection.
    ''' </summary>
    Private Sub MediaPlayer_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles MediaPlayer.PlayStateChange
        On Error GoTo Err_Handler

        If pVariables.getTransitioning() <> True Then
            Me.lblStatus.Text = Mid(MediaPlayer.playState.ToString(), 6)
            Me.lblTitle.Text = CStr(MediaPlayer.currentMedia.getItemInfo("Title"))
            Me.lblArtist.Text = CStr(MediaPlayer.currentMedia.getItemInfo("Artist"))
        End If

        Select Case MediaPlayer.playState


            ' An undefined state stops playback, stops title scrolling with centred labels, and
            ' rebuilds PlayList from the current playlist.
            Case WMPPlayState.wmppsUndefined

                MediaPlayer.controls.stop()
                cmdPlay.Image = Me.imgPlay.Images(0)
                playstate = "Paused"

                Slider.eventStop()

                tmrTextScroll.Stop()
                lblTitle.TextAlign = ContentAlignment.MiddleCenter
                lblArtist.TextAlign = ContentAlignment.MiddleCenter


                updatePlayList()  ' update playlist with this MP.currentplaylist
                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()

            Case WMPPlayState.wmppsStopped

                MediaPlayer.controls.stop()
                cmdPlay.Image = Me.imgPlay.Images(0)
                playstate = "Paused"

                Slider.eventStop()

                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()

            ' Starting playback starts the mute recheck and position timers, shows the pause
            ' image, and selects the first row whose name equals the current media. It also
            ' applies the full-screen preference and puts the title and artist in the form
            ' tooltip.
            Case WMPPlayState.wmppsPlaying

                tmrMuteCheck.Start()
                timer.Start()


                Slider.eventStart()
                cmdPlay.Image = Me.imgPlay.Images(2)
                playstate = "Playing"

                Dim i As Integer
                For i = 0 To PlayList.Items.Count - 1
                    If MediaPlayer.currentMedia.name = PlayList.Items.Item(i) Then
                        PlayList.SelectedIndex = i
                        Exit For
                    End If
                Next i
                MediaPlayer.fullScreen = pVariables.getFullscreen
                ToolTip.SetToolTip(Me, "Title: " & Me.lblTitle.Text & ControlChars.NewLine & "By: " & Me.lblArtist.Text)
                If WindowState = FormWindowState.Minimized Then
                    Me.Text = Me.lblTitle.Text & " by " & Me.lblArtist.Text
                End If
                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()


            ' At the end of a track the controls are reset to stopped.
            Case WMPPlayState.wmppsMediaEnded

                Slider.eventStop()
                MediaPlayer.controls.stop()
                cmdPlay.Image = Me.imgPlay.Images(0)
                playstate = "Paused"
                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()

            ' During a transition the labels stop scrolling. The handler returns early, skipping
            ' the final Refresh.
            Case WMPPlayState.wmppsTransitioning

                playstate = "Paused"
                cmdPlay.Image = Me.imgPlay.Images(0)

                tmrTextScroll.Stop()
                lblTitle.TextAlign = ContentAlignment.MiddleCenter
                lblArtist.TextAlign = ContentAlignment.MiddleCenter


                System.Windows.Forms.Application.DoEvents()
                Me.Refresh()
                Exit Sub
        End Select

        Me.Refresh()
        Exit Sub

Err_Handler:

        MediaPlayer.controls.stop()
        cmdPlay.Image = Me.imgPlay.Images(0)
        playstate = "Paused"

        Slider.eventStop()

        ' Fallback when handling failed: the first playlist in the player's collection becomes
        ' current and is shown.
        MediaPlayer.currentPlaylist = Me.MediaPlayer.playlistCollection.getAll.Item(0)
        updatePlayList()
        System.Windows.Forms.Application.DoEvents()
        Me.Refresh()

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim message As String = "Email: support@mailbox.example" & ControlChars.CrLf _
        & "Please include 'Peltazo' in the subject line" & ControlChars.CrLf _
        & "and provide as much information as possible" & ControlChars.CrLf _
        & "about the problem. Thank you!"
        ' Contact details are shown in a plain OK-only message box.
        MsgBox(message, MsgBoxStyle.OKOnly, "Contact Us")
    End Sub

    ''' <summary>
    ''' Same as mnuGenres_Click for the album list.
    ''' </summary>
    Private Sub mnuAlbums_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlbums.Click
        If mnuViewMedia.Checked = False Then Exit Sub
        Select Case mnuAlbums.Checked
            Case False
                mnuAlbums.Checked = True
                mnuGenres.Checked = False
                mnuArtists.Checked = False
                mnuSongs.Checked = False
                AlbumList.Visible = True
                SongList.Visible = False
                ArtistList.Visible = False
                GenreList.Visible = False
                If AlbumList.Items.Count > 1 Then
                    lblSongCount.Text = CStr(AlbumList.Items.Count) + " Albums"

                Else

                    lblSongCount.Text = CStr(AlbumList.Items.Count) + " Album"
                End If

            Case True

        End Select
    End Sub

    ''' <summary>
    ''' Shows every item on the selected album in PlayList without starting playback.
    ''' </summary>
    Private Sub AlbumList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlbumList.DoubleClick
        pVariables.setTransitioning(True)
        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.mediaCollection.getByAlbum(AlbumList.SelectedItem)
        updatePlayList()
        pVariables.setTransitioning(False)
    End Sub

    Private Sub AlbumList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AlbumList.MouseDown
        Me.mnuPronounceAlbum.Enabled = True

    End Sub

    ''' <summary>
    ''' When minimized while playing, the caption becomes the current title and artist. Any other
    ''' window state restores the fixed caption and repaints the form and its custom slider and
    ''' volume controls.
    ''' </summary>
    Private Sub frmPeltazoGUI_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged


        Select Case WindowState
            Case FormWindowState.Minimized

                If MediaPlayer.playState = WMPPlayState.wmppsPlaying Then
                    Me.Text = MediaPlayer.currentMedia.getItemInfo("Title") & " by " & Me.lblArtist.Text

                End If

            Case Else
                Me.Text = "Peltazo: Voice Operated Media Player"
                Me.Refresh()
                Me.Slider.Refresh()
                Me.VolumeMarker.Refresh()

        End Select

    End Sub

    ''' <summary>
    ''' A disc inserted or removed rescans the drives; errors during the scan are skipped.
    ''' </summary>
    Private Sub MediaPlayer_CdromMediaChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_CdromMediaChangeEvent) Handles MediaPlayer.CdromMediaChange
        On Error Resume Next
        checkCDromVolumes()
    End Sub

    Private Sub statusCD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles statusCD.MouseDown

        Dim pnt As New Point

        pnt.X = e.X
        pnt.Y = e.Y


        ' The drive menu opens only when checkCDromVolumes found discs in more than one drive.
        If Me.statusCD.Tag = "Multiple" Then
            Me.statusCD.ContextMenu.Show(Me.statusCD, pnt)
        End If
    End Sub

    ''' <summary>
    ''' Sets the disc icon, the label and the Tag from the drives in order. The first drive with
    ''' tracks sets image 1 and "Single". Any later drive with tracks sets image 2 and "Multiple",
    ''' and the label then names that later drive. An empty drive resets to "NoCD" only while no
    ''' disc has been found. So with D empty and E loaded the result is "Single" for E. A failing
    ''' drive shows a message and the scan goes on.
    ''' </summary>
    Private Sub checkCDromVolumes()
        Dim found As Boolean = False


        Dim i As Integer
        For i = 0 To MediaPlayer.cdromCollection.count - 1
            Try
                If MediaPlayer.cdromCollection.item(i).playlist.count = 0 Then ' no media

                    If found = True Then
                        ' do nothing
                    Else
                        statusCD.Image = Me.imgCD.Images(0)
                        lblCD.Text = ""
                        statusCD.Cursor = Cursors.Default
                        statusCD.Tag = "NoCD"
                    End If
                Else
                    If found = False Then
                        statusCD.Image = Me.imgCD.Images(1)
                        lblCD.Text = "[" & MediaPlayer.cdromCollection.item(i).driveSpecifier & "] " & MediaPlayer.cdromCollection.item(i).playlist.name
                        found = True
                        statusCD.Cursor = Cursors.Hand
                        statusCD.Tag = "Single"
                    Else
                        statusCD.Image = Me.imgCD.Images(2)
                        lblCD.Text = "[" & MediaPlayer.cdromCollection.item(i).driveSpecifier & "] " & MediaPlayer.cdromCollection.item(i).playlist.name
                        found = True
                        statusCD.Cursor = Cursors.Hand
                        statusCD.Tag = "Multiple"

                    End If
                End If
            Catch ex As Exception
                MsgBox("An error has occured checking the disc drives for media.")
            End Try
        Next i
    End Sub

    Private Sub mnuCDcollection_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCDcollection.Popup
        Dim i As Integer
        ' The first four menu items mirror the first four drives by index; items beyond the drive
        ' count are hidden. Errors are skipped item by item.
        For i = 0 To 3
            On Error Resume Next
            If MediaPlayer.cdromCollection.count > i Then
                mnuCDcollection.MenuItems.Item(i).Text = "[" & MediaPlayer.cdromCollection.item(i).driveSpecifier & "] " & MediaPlayer.cdromCollection.item(i).playlist.name
                mnuCDcollection.MenuItems.Item(i).Visible = True
            Else

                mnuCDcollection.MenuItems.Item(i).Visible = False
            End If
        Next i
    End Sub

    Private Sub mnuCD1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCD1.Click
        On Error GoTo Err_Handler

        ' The item's position in its menu matches the drive index, because the popup labels item i
        ' from drive i.
        loadCDPlaylist(mnuCD1.Index)
        Exit Sub

Err_Handler: MsgBox("This disc does not have audio tracks available to play.")
    End Sub

    Private Sub mnuCD2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCD2.Click
        On Error GoTo Err_Handler

        loadCDPlaylist(mnuCD2.Index)
        Exit Sub

Err_Handler: MsgBox("This disc does not have audio tracks available to play.")
    End Sub

    Private Sub mnuCD3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCD3.Click

        On Error GoTo Err_Handler

        loadCDPlaylist(mnuCD3.Index)
        Exit Sub

Err_Handler: MsgBox("This disc does not have audio tracks available to play.")
    End Sub

    Private Sub mnuCD4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCD4.Click
        On Error GoTo Err_Handler

        loadCDPlaylist(mnuCD4.Index)
        Exit Sub

Err_Handler: MsgBox("This disc does not have audio tracks available to play.")
    End Sub

    ''' <summary>
    ''' Names the drive in lblCD and loads its disc playlist into PlayList without playing. Errors
    ''' reach the calling menu handler's message.
    ''' </summary>
    Private Sub loadCDPlaylist(ByVal cdInt As Integer)
        Me.lblCD.Text = "[" & MediaPlayer.cdromCollection.item(cdInt).driveSpecifier & "] " & MediaPlayer.cdromCollection.item(cdInt).playlist.name


        If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
        MediaPlayer.currentPlaylist = MediaPlayer.cdromCollection.item(cdInt).Playlist
        updatePlayList()

    End Sub

    Private Sub statusCD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles statusCD.Click
        If Me.statusCD.Tag = "Single" Then
            Dim cd As String
            ' The label reads "[D:] Name", so characters 1 and 2 give the drive specifier "D:".
            cd = Me.lblCD.Text.Substring(1, 2)
            If MediaPlayer.currentPlaylist Is Nothing = False Then lastPlaylist = MediaPlayer.currentPlaylist
            MediaPlayer.CurrentPlaylist = MediaPlayer.cdromCollection.getByDriveSpecifier(cd).Playlist
            updatePlayList()
        End If
    End Sub

    ''' <summary>
    ''' Puts back the playlist saved before the last swap and shows it.
    ''' </summary>
    Private Sub loadLastPlaylist()
        MediaPlayer.currentPlaylist = Me.lastPlaylist
        updatePlayList()
    End Sub

    ''' <summary>
    ''' Toggles mute from the player's own setting. The menu check, icon (3 on, 4 muted), tooltip
    ''' and isMute are kept matching.
    ''' </summary>
    Private Sub imgVolume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgVolume.Click

        If MediaPlayer.settings.mute = True Then
            MediaPlayer.settings.mute = False
            Me.mnuSoundOff.Checked = False
            Me.imgVolume.Image = Me.imgCD.Images(3)
            Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound Off")
            Me.isMute = False
        Else
            MediaPlayer.settings.mute = True
            Me.mnuSoundOff.Checked = True
            Me.imgVolume.Image = Me.imgCD.Images(4)
            Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound On")
            Me.isMute = True
        End If

    End Sub

    ''' <summary>
    ''' Same toggle, keyed on the menu check instead of the player.
    ''' </summary>
    Private Sub mnuSoundOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSoundOff.Click
        If Me.mnuSoundOff.Checked = True Then
            MediaPlayer.settings.mute = False
            Me.mnuSoundOff.Checked = False
            Me.imgVolume.Image = Me.imgCD.Images(3)
            Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound Off")
            Me.isMute = False
        Else
            MediaPlayer.settings.mute = True
            Me.mnuSoundOff.Checked = True
            Me.imgVolume.Image = Me.imgCD.Images(4)
            Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound On")
            Me.isMute = True
        End If
    End Sub

    ''' <summary>
    ''' Reapplies isMute to the player. It runs from the start of each track until timer_Tick stops
    ''' it about two seconds in.
    ''' </summary>
    Private Sub tmrMuteCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMuteCheck.Tick
        If isMute = True Then
            MediaPlayer.settings.mute = True
        Else
            MediaPlayer.settings.mute = False
        End If
    End Sub


    Private Sub lblTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTitle.TextChanged
        If lblTitle Is Nothing Then Exit Sub

        ' Changes made by the scroller itself are ignored.
        If tmrScrollOn = True Then Exit Sub

        tmrTextScroll.Stop()

        ' Titles longer than 39 characters scroll; a 39-character title stays centred and still.
        If Len(lblTitle.Text) > 39 Then
            tmrTextScroll.Enabled = True
            lblText = lblTitle
            lblTextStr = lblTitle.Text
            ' Starting at -10 leaves the label empty for nine ticks; the tenth tick shows the
            ' title from its first character.
            scrollOffset = -10
            ' Clearing the text raises this handler again. That nested call takes the short branch
            ' and stops the timer, which is why alignment and Start follow this line.
            lblText.Text = ""
            lblText.TextAlign = ContentAlignment.MiddleLeft
            tmrTextScroll.Start()
        Else
            lblText = lblTitle
            tmrTextScroll.Stop()
            tmrTextScroll.Enabled = False
            lblText.TextAlign = ContentAlignment.MiddleCenter
        End If

    End Sub

    ''' <summary>
    ''' Each tick shows the text from offset scrollOffset, padded to 39 characters. For a 45-character
    ''' title, offsets 0 to 44 scroll by. Then the offset resets to -10 and the whole title stays up
    ''' for about ten ticks before scrolling again.
    ''' </summary>
    Private Sub tmrTextScroll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTextScroll.Tick
        tmrScrollOn = True
        Try

            scrollOffset = scrollOffset + 1


            ' Negative offsets are the pause phase and leave the label as it is.
            If scrollOffset < 0 Then Exit Sub

            If scrollOffset > Len(lblTextStr) - 1 Then
                scrollOffset = -10
                lblText.Text = lblTextStr.Substring(0).PadRight(39)

            Else


                ' Padding to 39 characters keeps the left-aligned text at a fixed width as the
                ' tail shortens.
                Dim substr As String = lblTextStr.Substring(scrollOffset).PadRight(39)
                lblText.Text = substr

                ' A window made only of spaces restarts the scroll from the first character.
                If Len(substr.Trim) = 0 Then
                    scrollOffset = 0
                End If
            End If

        Finally
            ' The guard is lowered even when Substring throws, so later title changes are not
            ' ignored.
            tmrScrollOn = False
        End Try

    End Sub

    ''' <summary>
    ''' Defaults are written and read back before loadLocalPreferences applies them, so the running
    ''' form matches the stored preferences. The grammar is then rewritten with them.
    ''' </summary>
    Private Sub mnuRestorePref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestorePref.Click
        pVariables.setOpacity(0)
        pVariables.setFullscreen(False)
        pVariables.setVisualReco(True)
        pVariables.setAudioReco(True)
        pVariables.setNickname(True)
        pVariables.setCommandString("")
        pVariables.setFirstTime(False)
        pVariables.set_VolumeLevel(100)
        pVariables.set_Shuffle(False)
        pVariables.set_IncludeSubfolders(True)
        pVariables.set_debugmenu(False)
        pVariables.setpSuppressExcludedNotification(False)
        Com.updateAIEKONpref()
        Com.loadAIEKONpref()

        loadLocalPreferences()
        Dim spareForm As New frmPeltazoGUI
        Com.writeGrammar(spareForm.MediaPlayer, pVariables.getNickname())
        ' The spare window, never shown, only lends its player, which writeGrammar has started
        ' on the library; it is let go here.
        spareForm.Dispose()
        SpeechController.DisableSpeech()
        SpeechController.InitializeSpeech()
        ' The notice is checked again because the reset cleared its suppression.
        Dim arr As ArrayList = Com.getExcludedArray()
        If arr.Count > 0 And pVariables.getpSuppressExcludedNotification() = False Then
            Me.notifyExcludedMedia.Visible = True
            Me.lblExcludedMedia.Visible = True
        End If

        ' A fresh shared voice confirms the reset and waits until it has spoken.
        Forms.voice = New SpeechLib.SpVoiceClass
        Forms.voice.Speak("Preferences have been reset.")

    End Sub

    ''' <summary>
    ''' Same as mnuProGenre_Click, using the current media's album.
    ''' </summary>
    Private Sub mnuPronounceAlbum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPronounceAlbum.Click

        On Error Resume Next
        Dim voice As New SpeechLib.SpVoiceClass
        voice.Voice = voice.GetVoices("", "").Item(0)


        MediaPlayer.settings.volume = 20
        If Len(MediaPlayer.currentMedia.getItemInfo("Album")) > 0 Then
            voice.Speak(MediaPlayer.currentMedia.getItemInfo("Album"))
        Else
            voice.Speak("There is no current media.")
        End If
        MediaPlayer.settings.volume = pVariables.get_VolumeLevel()

    End Sub

    ''' <summary>
    ''' A moved volume marker marks preferences changed, so closingTime saves the new level.
    ''' </summary>
    Private Sub VolumeMarker_valueChanged() Handles VolumeMarker.valueChanged
        updatePrefs = True
        VolumeMarker.Refresh()
    End Sub

    ''' <summary>
    ''' Each new media item reapplies the full-screen preference.
    ''' </summary>
    Private Sub MediaPlayer_MediaChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_MediaChangeEvent) Handles MediaPlayer.MediaChange
        If pVariables.getFullscreen() = True Then
            MediaPlayer.fullScreen = True

        End If


    End Sub

    Private Sub frmPeltazoGUI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Shows the excluded-media notice and waits for it to close. If the user suppressed it there,
    ''' the icon and label are hidden. If excludedmedianotification is set, the missing-information
    ''' window opens next.
    ''' </summary>
    Private Sub notifyExcludedMedia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles notifyExcludedMedia.Click
        Dim excludedform As New frmExcludedNotify
        excludedform.Show()
        Me.Cursor = Cursors.Default
        excludedform.Focus()
        ' The clicked control lets go of the mouse, so clicks on the notice reach the notice.
        CType(sender, Control).Capture = False

        While excludedform.Visible = True
            Application.DoEvents()
        End While

        If pVariables.getpSuppressExcludedNotification() = True Then
            Me.notifyExcludedMedia.Visible = False
            Me.lblExcludedMedia.Visible = False
        End If

        If excludedmedianotification = True Then
            Dim frm As New frmMissingInfo
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' The label behaves exactly like the notice icon beside it.
    ''' </summary>
    Private Sub lblExcludedMedia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblExcludedMedia.Click
        notifyExcludedMedia_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The Tag written by ViewMedia and ViewVideo names the current view, and a click switches to
    ''' the other one.
    ''' </summary>
    Private Sub lblShowing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblShowing.Click
        Dim str As Object = lblShowing.Tag
        If str = "Showing Video" Then
            ViewMedia()
        ElseIf str = "Showing Library" Then
            ViewVideo()
        End If
    End Sub

    Private Sub lblShowing_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblShowing.MouseEnter
        ' Hover highlight, undone on mouse leave.
        lblShowing.ForeColor = Color.Yellow
    End Sub

    Private Sub lblShowing_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblShowing.MouseLeave
        lblShowing.ForeColor = Color.White
    End Sub

    Private Sub PlayList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayList.SelectedIndexChanged

    End Sub
End Class
