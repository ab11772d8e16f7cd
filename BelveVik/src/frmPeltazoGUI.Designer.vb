Partial Class frmPeltazoGUI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuPLplay As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuPlayList As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCommands As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuPLedit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCredits As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlayer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpeechOpt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewGF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProSong As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWriteGrammar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProArtist As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProGenre As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMissSongs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewVideo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewMedia As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenres As System.Windows.Forms.MenuItem
    Friend WithEvents cmdPrev As System.Windows.Forms.PictureBox
    Friend WithEvents cmdNext As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPlay As System.Windows.Forms.PictureBox
    Friend WithEvents mnuArtists As System.Windows.Forms.MenuItem
    Friend WithEvents cmdStop As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSongs As System.Windows.Forms.MenuItem
    Friend WithEvents lblDuration As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents mnuEnaSpeech As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents imgShuffle As System.Windows.Forms.ImageList
    Friend WithEvents imgPlay As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrevVis As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNextVis As System.Windows.Forms.MenuItem
    Friend WithEvents imgStop As System.Windows.Forms.ImageList
    Friend WithEvents imgNextPrev As System.Windows.Forms.ImageList
    Friend WithEvents mnuVisualization As System.Windows.Forms.MenuItem
    Friend WithEvents SpeechController As SpeechController
    Friend WithEvents mnuFullScreen As System.Windows.Forms.MenuItem
    Friend WithEvents cmdShuffle As System.Windows.Forms.PictureBox
    Friend WithEvents mnuCommand As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShuffle As System.Windows.Forms.MenuItem
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents MediaPlayer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents mnuPlayAll As System.Windows.Forms.MenuItem
    Friend WithEvents Slider As SliderControl
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents AlbumList As System.Windows.Forms.ListBox
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlbums As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPronounceAlbum As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuMedia As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents imgCD As System.Windows.Forms.ImageList
    Friend WithEvents mnuMini As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRestore As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents rmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuAddtoPlay As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuEditFile As System.Windows.Forms.MenuItem
    Friend WithEvents statusCD As System.Windows.Forms.PictureBox
    Friend WithEvents lblCD As System.Windows.Forms.Label
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCDcollection As System.Windows.Forms.ContextMenu
    Friend WithEvents rmnuPlay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCD4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCD2 As System.Windows.Forms.MenuItem
    Friend WithEvents rmnuSongs As System.Windows.Forms.ContextMenu
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents mnuCD3 As System.Windows.Forms.MenuItem
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents mnuCD1 As System.Windows.Forms.MenuItem
    Friend WithEvents imgVolume As System.Windows.Forms.PictureBox
    Friend WithEvents lblPlaySongs As System.Windows.Forms.Label
    Friend WithEvents mnuSoundOff As System.Windows.Forms.MenuItem
    Friend WithEvents tmrMuteCheck As System.Windows.Forms.Timer
    Friend WithEvents tmrTextScroll As System.Windows.Forms.Timer
    Friend WithEvents lblSongCount As System.Windows.Forms.Label
    Friend WithEvents mnuDebug As System.Windows.Forms.MenuItem
    Friend WithEvents PlayList As System.Windows.Forms.ListBox
    Friend WithEvents GenreList As System.Windows.Forms.ListBox
    Friend WithEvents mnuRestorePref As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents ArtistList As System.Windows.Forms.ListBox
    Friend WithEvents VolumeMarker As VolumeMarker
    Friend WithEvents SongList As System.Windows.Forms.ListBox
    Friend WithEvents notifyExcludedMedia As System.Windows.Forms.PictureBox
    Friend WithEvents lblExcludedMedia As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblShowing As System.Windows.Forms.Label
    Friend WithEvents rmnuPLremove As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim i As Integer
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuAdd = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuRestorePref = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuSongs = New System.Windows.Forms.MenuItem
        Me.mnuArtists = New System.Windows.Forms.MenuItem
        Me.mnuGenres = New System.Windows.Forms.MenuItem
        Me.mnuAlbums = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuViewMedia = New System.Windows.Forms.MenuItem
        Me.mnuViewVideo = New System.Windows.Forms.MenuItem
        Me.mnuPlayer = New System.Windows.Forms.MenuItem
        Me.mnuPlayAll = New System.Windows.Forms.MenuItem
        Me.mnuShuffle = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuSoundOff = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuFullScreen = New System.Windows.Forms.MenuItem
        Me.mnuVisualization = New System.Windows.Forms.MenuItem
        Me.mnuPrevVis = New System.Windows.Forms.MenuItem
        Me.mnuNextVis = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuMini = New System.Windows.Forms.MenuItem
        Me.mnuRestore = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuEnaSpeech = New System.Windows.Forms.MenuItem
        Me.mnuSpeechOpt = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.mnuCommand = New System.Windows.Forms.MenuItem
        Me.mnuMissSongs = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.mnuProSong = New System.Windows.Forms.MenuItem
        Me.mnuProArtist = New System.Windows.Forms.MenuItem
        Me.mnuProGenre = New System.Windows.Forms.MenuItem
        Me.mnuPronounceAlbum = New System.Windows.Forms.MenuItem
        Me.mnuDebug = New System.Windows.Forms.MenuItem
        Me.mnuWriteGrammar = New System.Windows.Forms.MenuItem
        Me.mnuViewGF = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.mnuCommands = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuCredits = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.rmnuSongs = New System.Windows.Forms.ContextMenu
        Me.rmnuPlay = New System.Windows.Forms.MenuItem
        Me.rmnuAddtoPlay = New System.Windows.Forms.MenuItem
        Me.rmnuEditFile = New System.Windows.Forms.MenuItem
        Me.rmnuDelete = New System.Windows.Forms.MenuItem
        Me.rmnuPlayList = New System.Windows.Forms.ContextMenu
        Me.rmnuPLplay = New System.Windows.Forms.MenuItem
        Me.rmnuPLremove = New System.Windows.Forms.MenuItem
        Me.rmnuPLedit = New System.Windows.Forms.MenuItem
        Me.rmnuMedia = New System.Windows.Forms.ContextMenu
        Me.rmnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuCDcollection = New System.Windows.Forms.ContextMenu
        Me.mnuCD1 = New System.Windows.Forms.MenuItem
        Me.mnuCD2 = New System.Windows.Forms.MenuItem
        Me.mnuCD3 = New System.Windows.Forms.MenuItem
        Me.mnuCD4 = New System.Windows.Forms.MenuItem
        Me.imgCD = New System.Windows.Forms.ImageList(Me.components)
        Me.imgPlay = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShuffle = New System.Windows.Forms.ImageList(Me.components)
        Me.imgStop = New System.Windows.Forms.ImageList(Me.components)
        Me.imgNextPrev = New System.Windows.Forms.ImageList(Me.components)
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMuteCheck = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTextScroll = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MediaPlayer = New AxWMPLib.AxWindowsMediaPlayer
        Me.cmdPrev = New System.Windows.Forms.PictureBox
        Me.cmdPlay = New System.Windows.Forms.PictureBox
        Me.cmdStop = New System.Windows.Forms.PictureBox
        Me.cmdNext = New System.Windows.Forms.PictureBox
        Me.cmdShuffle = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblArtist = New System.Windows.Forms.Label
        Me.imgVolume = New System.Windows.Forms.PictureBox
        Me.VolumeMarker = New BelveVik.VolumeMarker
        Me.Slider = New BelveVik.SliderControl
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblSongCount = New System.Windows.Forms.Label
        Me.lblShowing = New System.Windows.Forms.Label
        Me.lblPlaySongs = New System.Windows.Forms.Label
        Me.SongList = New System.Windows.Forms.ListBox
        Me.ArtistList = New System.Windows.Forms.ListBox
        Me.GenreList = New System.Windows.Forms.ListBox
        Me.AlbumList = New System.Windows.Forms.ListBox
        Me.PlayList = New System.Windows.Forms.ListBox
        Me.statusCD = New System.Windows.Forms.PictureBox
        Me.lblCD = New System.Windows.Forms.Label
        Me.notifyExcludedMedia = New System.Windows.Forms.PictureBox
        Me.lblExcludedMedia = New System.Windows.Forms.Label
        Me.SpeechController = New BelveVik.SpeechController
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuView, Me.mnuPlayer, Me.MenuItem1, Me.mnuDebug, Me.MenuItem15})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAdd, Me.MenuItem4, Me.MenuItem6, Me.mnuRestorePref, Me.MenuItem5, Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuAdd
        '
        Me.mnuAdd.Index = 0
        Me.mnuAdd.Text = "Add Media..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "Options..."
        '
        'mnuRestorePref
        '
        Me.mnuRestorePref.Index = 3
        Me.mnuRestorePref.Text = "Restore Preferences"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "Exit"
        '
        'mnuView
        '
        Me.mnuView.Index = 1
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSongs, Me.mnuArtists, Me.mnuGenres, Me.mnuAlbums, Me.MenuItem7, Me.mnuViewMedia, Me.mnuViewVideo})
        Me.mnuView.Text = "View"
        '
        'mnuSongs
        '
        Me.mnuSongs.Checked = True
        Me.mnuSongs.Index = 0
        Me.mnuSongs.RadioCheck = True
        Me.mnuSongs.Text = "Songs"
        '
        'mnuArtists
        '
        Me.mnuArtists.Index = 1
        Me.mnuArtists.RadioCheck = True
        Me.mnuArtists.Text = "Artists"
        '
        'mnuGenres
        '
        Me.mnuGenres.Index = 2
        Me.mnuGenres.RadioCheck = True
        Me.mnuGenres.Text = "Genres"
        '
        'mnuAlbums
        '
        Me.mnuAlbums.Index = 3
        Me.mnuAlbums.RadioCheck = True
        Me.mnuAlbums.Text = "Albums"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'mnuViewMedia
        '
        Me.mnuViewMedia.Checked = True
        Me.mnuViewMedia.Index = 5
        Me.mnuViewMedia.RadioCheck = True
        Me.mnuViewMedia.Text = "Library"
        '
        'mnuViewVideo
        '
        Me.mnuViewVideo.Index = 6
        Me.mnuViewVideo.RadioCheck = True
        Me.mnuViewVideo.Text = "Video"
        '
        'mnuPlayer
        '
        Me.mnuPlayer.Index = 2
        Me.mnuPlayer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPlayAll, Me.mnuShuffle, Me.MenuItem8, Me.mnuSoundOff, Me.MenuItem9, Me.mnuFullScreen, Me.mnuVisualization, Me.MenuItem10, Me.mnuMini, Me.mnuRestore})
        Me.mnuPlayer.Text = "Player"
        '
        'mnuPlayAll
        '
        Me.mnuPlayAll.Index = 0
        Me.mnuPlayAll.Text = "Play All"
        '
        'mnuShuffle
        '
        Me.mnuShuffle.Index = 1
        Me.mnuShuffle.Text = "Shuffle"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "-"
        '
        'mnuSoundOff
        '
        Me.mnuSoundOff.Index = 3
        Me.mnuSoundOff.Text = "Sound Off"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "-"
        '
        'mnuFullScreen
        '
        Me.mnuFullScreen.Index = 5
        Me.mnuFullScreen.Text = "Full Screen"
        '
        'mnuVisualization
        '
        Me.mnuVisualization.Index = 6
        Me.mnuVisualization.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrevVis, Me.mnuNextVis})
        Me.mnuVisualization.Text = "Visualizations"
        '
        'mnuPrevVis
        '
        Me.mnuPrevVis.Index = 0
        Me.mnuPrevVis.Text = "Previous Visualization"
        '
        'mnuNextVis
        '
        Me.mnuNextVis.Index = 1
        Me.mnuNextVis.Text = "Next Visualization"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "-"
        '
        'mnuMini
        '
        Me.mnuMini.Index = 8
        Me.mnuMini.Text = "Minimize"
        '
        'mnuRestore
        '
        Me.mnuRestore.Index = 9
        Me.mnuRestore.Text = "Restore"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEnaSpeech, Me.mnuSpeechOpt, Me.MenuItem11, Me.mnuCommand, Me.mnuMissSongs, Me.MenuItem12, Me.MenuItem13})
        Me.MenuItem1.Text = "Speech"
        '
        'mnuEnaSpeech
        '
        Me.mnuEnaSpeech.Index = 0
        Me.mnuEnaSpeech.Text = "Enable Speech"
        '
        'mnuSpeechOpt
        '
        Me.mnuSpeechOpt.Index = 1
        Me.mnuSpeechOpt.Text = "Speech Options"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "-"
        '
        'mnuCommand
        '
        Me.mnuCommand.Index = 3
        Me.mnuCommand.Text = "Available Commands"
        '
        'mnuMissSongs
        '
        Me.mnuMissSongs.Index = 4
        Me.mnuMissSongs.Text = "Excluded Media"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 5
        Me.MenuItem12.Text = "-"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 6
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuProSong, Me.mnuProArtist, Me.mnuProGenre, Me.mnuPronounceAlbum})
        Me.MenuItem13.Text = "Pronounce"
        '
        'mnuProSong
        '
        Me.mnuProSong.Enabled = False
        Me.mnuProSong.Index = 0
        Me.mnuProSong.Text = "Song Title"
        '
        'mnuProArtist
        '
        Me.mnuProArtist.Enabled = False
        Me.mnuProArtist.Index = 1
        Me.mnuProArtist.Text = "Artist"
        '
        'mnuProGenre
        '
        Me.mnuProGenre.Enabled = False
        Me.mnuProGenre.Index = 2
        Me.mnuProGenre.Text = "Genre"
        '
        'mnuPronounceAlbum
        '
        Me.mnuPronounceAlbum.Enabled = False
        Me.mnuPronounceAlbum.Index = 3
        Me.mnuPronounceAlbum.Text = "Album"
        '
        'mnuDebug
        '
        Me.mnuDebug.Index = 4
        Me.mnuDebug.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuWriteGrammar, Me.mnuViewGF})
        Me.mnuDebug.Text = "Debug"
        Me.mnuDebug.Visible = False
        '
        'mnuWriteGrammar
        '
        Me.mnuWriteGrammar.Index = 0
        Me.mnuWriteGrammar.Text = "Write Grammar"
        '
        'mnuViewGF
        '
        Me.mnuViewGF.Index = 1
        Me.mnuViewGF.Text = "View Grammar"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 5
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCommands, Me.MenuItem16, Me.mnuAbout, Me.mnuCredits, Me.MenuItem17, Me.MenuItem3})
        Me.MenuItem15.Text = "Help"
        '
        'mnuCommands
        '
        Me.mnuCommands.Index = 0
        Me.mnuCommands.Text = "Commands Page"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 2
        Me.mnuAbout.Text = "About"
        '
        'mnuCredits
        '
        Me.mnuCredits.Index = 3
        Me.mnuCredits.Text = "Credits"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 4
        Me.MenuItem17.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "Contact Us"
        '
        'rmnuSongs
        '
        Me.rmnuSongs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.rmnuPlay, Me.rmnuAddtoPlay, Me.rmnuEditFile, Me.rmnuDelete})
        '
        'rmnuPlay
        '
        Me.rmnuPlay.Index = 0
        Me.rmnuPlay.Text = "Play"
        '
        'rmnuAddtoPlay
        '
        Me.rmnuAddtoPlay.Index = 1
        Me.rmnuAddtoPlay.Text = "Add to Playlist"
        '
        'rmnuEditFile
        '
        Me.rmnuEditFile.Index = 2
        Me.rmnuEditFile.Text = "Edit Information..."
        '
        'rmnuDelete
        '
        Me.rmnuDelete.Index = 3
        Me.rmnuDelete.Text = "Delete"
        '
        'rmnuPlayList
        '
        Me.rmnuPlayList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.rmnuPLplay, Me.rmnuPLremove, Me.rmnuPLedit})
        '
        'rmnuPLplay
        '
        Me.rmnuPLplay.Index = 0
        Me.rmnuPLplay.Text = "Play"
        '
        'rmnuPLremove
        '
        Me.rmnuPLremove.Index = 1
        Me.rmnuPLremove.Text = "Remove"
        '
        'rmnuPLedit
        '
        Me.rmnuPLedit.Index = 2
        Me.rmnuPLedit.Text = "Edit Information..."
        '
        'rmnuMedia
        '
        Me.rmnuMedia.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.rmnuEdit})
        '
        'rmnuEdit
        '
        Me.rmnuEdit.Index = 0
        Me.rmnuEdit.Text = "Edit"
        '
        'mnuCDcollection
        '
        Me.mnuCDcollection.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCD1, Me.mnuCD2, Me.mnuCD3, Me.mnuCD4})
        '
        'mnuCD1
        '
        Me.mnuCD1.Index = 0
        Me.mnuCD1.Text = "CD 1"
        '
        'mnuCD2
        '
        Me.mnuCD2.Index = 1
        Me.mnuCD2.Text = "CD 2"
        '
        'mnuCD3
        '
        Me.mnuCD3.Index = 2
        Me.mnuCD3.Text = "CD 3"
        '
        'mnuCD4
        '
        Me.mnuCD4.Index = 3
        Me.mnuCD4.Text = "CD 4"
        '
        'imgCD
        '
        Me.imgCD.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgCD.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgCD.TransparentColor = System.Drawing.Color.Transparent
        For i = 0 To 5
            Me.imgCD.Images.Add(New System.Drawing.Bitmap(16, 16))
        Next
        '
        'imgPlay
        '
        Me.imgPlay.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgPlay.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgPlay.TransparentColor = System.Drawing.Color.Transparent
        For i = 0 To 3
            Me.imgPlay.Images.Add(New System.Drawing.Bitmap(32, 32))
        Next
        '
        'imgShuffle
        '
        Me.imgShuffle.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgShuffle.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgShuffle.TransparentColor = System.Drawing.Color.Transparent
        For i = 0 To 2
            Me.imgShuffle.Images.Add(New System.Drawing.Bitmap(32, 32))
        Next
        '
        'imgStop
        '
        Me.imgStop.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgStop.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgStop.TransparentColor = System.Drawing.Color.Transparent
        For i = 0 To 1
            Me.imgStop.Images.Add(New System.Drawing.Bitmap(32, 32))
        Next
        '
        'imgNextPrev
        '
        Me.imgNextPrev.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgNextPrev.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgNextPrev.TransparentColor = System.Drawing.Color.Transparent
        For i = 0 To 3
            Me.imgNextPrev.Images.Add(New System.Drawing.Bitmap(32, 32))
        Next
        '
        'timer
        '
        Me.timer.Interval = 500
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 250
        '
        'tmrMuteCheck
        '
        Me.tmrMuteCheck.Interval = 100
        '
        'tmrTextScroll
        '
        Me.tmrTextScroll.Interval = 250
        '
        'MediaPlayer
        '
        Me.MediaPlayer.Enabled = True
        Me.MediaPlayer.Location = New System.Drawing.Point(640, 88)
        Me.MediaPlayer.Name = "MediaPlayer"
        Me.MediaPlayer.Size = New System.Drawing.Size(376, 353)
        Me.MediaPlayer.TabIndex = 20
        Me.MediaPlayer.Visible = False
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdPrev.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPrev.Image = Me.imgNextPrev.Images.Item(2)
        Me.cmdPrev.Location = New System.Drawing.Point(8, 8)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(32, 32)
        Me.cmdPrev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdPrev.TabIndex = 0
        Me.cmdPrev.TabStop = False
        Me.ToolTip.SetToolTip(Me.cmdPrev, "Previous")
        '
        'cmdPlay
        '
        Me.cmdPlay.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdPlay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdPlay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdPlay.Image = Me.imgPlay.Images.Item(0)
        Me.cmdPlay.Location = New System.Drawing.Point(44, 8)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(32, 32)
        Me.cmdPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdPlay.TabIndex = 1
        Me.cmdPlay.TabStop = False
        Me.ToolTip.SetToolTip(Me.cmdPlay, "Play")
        '
        'cmdStop
        '
        Me.cmdStop.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdStop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdStop.Image = Me.imgStop.Images.Item(0)
        Me.cmdStop.Location = New System.Drawing.Point(80, 8)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(32, 32)
        Me.cmdStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdStop.TabIndex = 2
        Me.cmdStop.TabStop = False
        Me.ToolTip.SetToolTip(Me.cmdStop, "Stop")
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdNext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdNext.Image = Me.imgNextPrev.Images.Item(0)
        Me.cmdNext.Location = New System.Drawing.Point(116, 8)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(32, 32)
        Me.cmdNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.TabStop = False
        Me.ToolTip.SetToolTip(Me.cmdNext, "Next")
        '
        'cmdShuffle
        '
        Me.cmdShuffle.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdShuffle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdShuffle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdShuffle.Image = Me.imgShuffle.Images.Item(0)
        Me.cmdShuffle.Location = New System.Drawing.Point(152, 8)
        Me.cmdShuffle.Name = "cmdShuffle"
        Me.cmdShuffle.Size = New System.Drawing.Size(32, 32)
        Me.cmdShuffle.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.cmdShuffle.TabIndex = 4
        Me.cmdShuffle.TabStop = False
        Me.ToolTip.SetToolTip(Me.cmdShuffle, "Turn Shuffle On")
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(192, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(272, 20)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblArtist
        '
        Me.lblArtist.BackColor = System.Drawing.Color.Transparent
        Me.lblArtist.ForeColor = System.Drawing.Color.White
        Me.lblArtist.Location = New System.Drawing.Point(192, 26)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.Size = New System.Drawing.Size(272, 16)
        Me.lblArtist.TabIndex = 6
        Me.lblArtist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgVolume
        '
        Me.imgVolume.BackColor = System.Drawing.Color.SteelBlue
        Me.imgVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgVolume.Cursor = System.Windows.Forms.Cursors.Hand
        Me.imgVolume.Image = Me.imgCD.Images.Item(3)
        Me.imgVolume.Location = New System.Drawing.Point(468, 16)
        Me.imgVolume.Name = "imgVolume"
        Me.imgVolume.Size = New System.Drawing.Size(18, 18)
        Me.imgVolume.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgVolume.TabIndex = 7
        Me.imgVolume.TabStop = False
        Me.ToolTip.SetToolTip(Me.imgVolume, "Turn Sound Off")
        '
        'VolumeMarker
        '
        Me.VolumeMarker.LinkedMediaPlayer = Me.MediaPlayer
        Me.VolumeMarker.Location = New System.Drawing.Point(492, 17)
        Me.VolumeMarker.Name = "VolumeMarker"
        Me.VolumeMarker.Size = New System.Drawing.Size(88, 16)
        Me.VolumeMarker.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.VolumeMarker, "Volume")
        '
        'Slider
        '
        Me.Slider.LinkedMediaPlayer = Me.MediaPlayer
        Me.Slider.Location = New System.Drawing.Point(8, 48)
        Me.Slider.Name = "Slider"
        Me.Slider.Size = New System.Drawing.Size(400, 16)
        Me.Slider.TabIndex = 9
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(412, 48)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(104, 16)
        Me.lblStatus.TabIndex = 10
        Me.lblStatus.Text = "Ready"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuration
        '
        Me.lblDuration.BackColor = System.Drawing.Color.Transparent
        Me.lblDuration.ForeColor = System.Drawing.Color.White
        Me.lblDuration.Location = New System.Drawing.Point(520, 48)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(60, 16)
        Me.lblDuration.TabIndex = 11
        Me.lblDuration.Text = "00:00"
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSongCount
        '
        Me.lblSongCount.BackColor = System.Drawing.Color.Transparent
        Me.lblSongCount.ForeColor = System.Drawing.Color.White
        Me.lblSongCount.Location = New System.Drawing.Point(4, 70)
        Me.lblSongCount.Name = "lblSongCount"
        Me.lblSongCount.Size = New System.Drawing.Size(140, 16)
        Me.lblSongCount.TabIndex = 12
        Me.lblSongCount.Text = "0 Songs"
        '
        'lblShowing
        '
        Me.lblShowing.BackColor = System.Drawing.Color.Transparent
        Me.lblShowing.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblShowing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowing.ForeColor = System.Drawing.Color.White
        Me.lblShowing.Location = New System.Drawing.Point(188, 70)
        Me.lblShowing.Name = "lblShowing"
        Me.lblShowing.Size = New System.Drawing.Size(100, 16)
        Me.lblShowing.TabIndex = 13
        Me.lblShowing.Tag = "Showing Library"
        Me.lblShowing.Text = "Video"
        Me.lblShowing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.lblShowing, "Switch between the library and the video")
        '
        'lblPlaySongs
        '
        Me.lblPlaySongs.BackColor = System.Drawing.Color.Transparent
        Me.lblPlaySongs.ForeColor = System.Drawing.Color.White
        Me.lblPlaySongs.Location = New System.Drawing.Point(292, 70)
        Me.lblPlaySongs.Name = "lblPlaySongs"
        Me.lblPlaySongs.Size = New System.Drawing.Size(140, 16)
        Me.lblPlaySongs.TabIndex = 14
        Me.lblPlaySongs.Text = "0 Songs"
        '
        'SongList
        '
        Me.SongList.BackColor = System.Drawing.Color.Black
        Me.SongList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SongList.ForeColor = System.Drawing.Color.White
        Me.SongList.IntegralHeight = False
        Me.SongList.Location = New System.Drawing.Point(4, 88)
        Me.SongList.Name = "SongList"
        Me.SongList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SongList.Size = New System.Drawing.Size(284, 353)
        Me.SongList.TabIndex = 15
        '
        'ArtistList
        '
        Me.ArtistList.BackColor = System.Drawing.Color.Black
        Me.ArtistList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ArtistList.ForeColor = System.Drawing.Color.White
        Me.ArtistList.IntegralHeight = False
        Me.ArtistList.Location = New System.Drawing.Point(4, 88)
        Me.ArtistList.Name = "ArtistList"
        Me.ArtistList.Size = New System.Drawing.Size(284, 353)
        Me.ArtistList.TabIndex = 16
        Me.ArtistList.Visible = False
        '
        'GenreList
        '
        Me.GenreList.BackColor = System.Drawing.Color.Black
        Me.GenreList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GenreList.ForeColor = System.Drawing.Color.White
        Me.GenreList.IntegralHeight = False
        Me.GenreList.Location = New System.Drawing.Point(4, 88)
        Me.GenreList.Name = "GenreList"
        Me.GenreList.Size = New System.Drawing.Size(284, 353)
        Me.GenreList.TabIndex = 17
        Me.GenreList.Visible = False
        '
        'AlbumList
        '
        Me.AlbumList.BackColor = System.Drawing.Color.Black
        Me.AlbumList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlbumList.ForeColor = System.Drawing.Color.White
        Me.AlbumList.IntegralHeight = False
        Me.AlbumList.Location = New System.Drawing.Point(4, 88)
        Me.AlbumList.Name = "AlbumList"
        Me.AlbumList.Size = New System.Drawing.Size(284, 353)
        Me.AlbumList.TabIndex = 18
        Me.AlbumList.Visible = False
        '
        'PlayList
        '
        Me.PlayList.BackColor = System.Drawing.Color.Black
        Me.PlayList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlayList.ForeColor = System.Drawing.Color.White
        Me.PlayList.IntegralHeight = False
        Me.PlayList.Location = New System.Drawing.Point(292, 88)
        Me.PlayList.Name = "PlayList"
        Me.PlayList.Size = New System.Drawing.Size(288, 353)
        Me.PlayList.TabIndex = 19
        '
        'statusCD
        '
        Me.statusCD.BackColor = System.Drawing.Color.SteelBlue
        Me.statusCD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.statusCD.ContextMenu = Me.mnuCDcollection
        Me.statusCD.Image = Me.imgCD.Images.Item(0)
        Me.statusCD.Location = New System.Drawing.Point(4, 447)
        Me.statusCD.Name = "statusCD"
        Me.statusCD.Size = New System.Drawing.Size(18, 18)
        Me.statusCD.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.statusCD.TabIndex = 21
        Me.statusCD.TabStop = False
        Me.statusCD.Tag = "NoCD"
        Me.ToolTip.SetToolTip(Me.statusCD, "Disc Drives")
        '
        'lblCD
        '
        Me.lblCD.BackColor = System.Drawing.Color.Transparent
        Me.lblCD.ForeColor = System.Drawing.Color.White
        Me.lblCD.Location = New System.Drawing.Point(26, 448)
        Me.lblCD.Name = "lblCD"
        Me.lblCD.Size = New System.Drawing.Size(262, 16)
        Me.lblCD.TabIndex = 22
        Me.lblCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'notifyExcludedMedia
        '
        Me.notifyExcludedMedia.BackColor = System.Drawing.Color.Goldenrod
        Me.notifyExcludedMedia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.notifyExcludedMedia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.notifyExcludedMedia.Image = Me.imgCD.Images.Item(5)
        Me.notifyExcludedMedia.Location = New System.Drawing.Point(292, 447)
        Me.notifyExcludedMedia.Name = "notifyExcludedMedia"
        Me.notifyExcludedMedia.Size = New System.Drawing.Size(18, 18)
        Me.notifyExcludedMedia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.notifyExcludedMedia.TabIndex = 23
        Me.notifyExcludedMedia.TabStop = False
        Me.notifyExcludedMedia.Visible = False
        Me.ToolTip.SetToolTip(Me.notifyExcludedMedia, "Some media was excluded from the library")
        '
        'lblExcludedMedia
        '
        Me.lblExcludedMedia.BackColor = System.Drawing.Color.Transparent
        Me.lblExcludedMedia.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblExcludedMedia.ForeColor = System.Drawing.Color.White
        Me.lblExcludedMedia.Location = New System.Drawing.Point(314, 448)
        Me.lblExcludedMedia.Name = "lblExcludedMedia"
        Me.lblExcludedMedia.Size = New System.Drawing.Size(266, 16)
        Me.lblExcludedMedia.TabIndex = 24
        Me.lblExcludedMedia.Text = "Some media was excluded from the library"
        Me.lblExcludedMedia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblExcludedMedia.Visible = False
        '
        'SpeechController
        '
        Me.SpeechController.Location = New System.Drawing.Point(4, 470)
        Me.SpeechController.Name = "SpeechController"
        Me.SpeechController.Size = New System.Drawing.Size(576, 28)
        Me.SpeechController.TabIndex = 25
        '
        'frmPeltazoGUI
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.MidnightBlue
        Me.ClientSize = New System.Drawing.Size(584, 502)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.SpeechController, Me.lblExcludedMedia, Me.notifyExcludedMedia, Me.lblCD, Me.statusCD, Me.MediaPlayer, Me.PlayList, Me.AlbumList, Me.GenreList, Me.ArtistList, Me.SongList, Me.lblPlaySongs, Me.lblShowing, Me.lblSongCount, Me.lblDuration, Me.lblStatus, Me.Slider, Me.VolumeMarker, Me.imgVolume, Me.lblArtist, Me.lblTitle, Me.cmdShuffle, Me.cmdNext, Me.cmdStop, Me.cmdPlay, Me.cmdPrev})
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu
        Me.Name = "frmPeltazoGUI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Peltazo: Voice Operated Media Player"
        Me.ResumeLayout(False)

    End Sub
End Class
