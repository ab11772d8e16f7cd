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
End Class
