''' <summary>
''' The library, playback and disc jobs (design §4: 3 to 9 and 20), each driven through the
''' program's own menus, buttons, lists and dialogs as a user does, checking what the user sees.
''' </summary>
Public Class LibraryJobTests

    ''' <summary>
    ''' Reads the rows as strings in the order shown. Cast throws if any row holds something other
    ''' than a string, so this suits only lists filled with titles or names.
    ''' </summary>
    Private Shared Function Rows(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of String).ToArray()
    End Function

    ''' <summary>
    ''' Reads from the player's whole media collection, not from what any list shows. The names are
    ''' sorted ordinally so that assertions do not depend on collection order. Ordinal order puts
    ''' capitals first, which is why "Top" comes before "clip" below.
    ''' </summary>
    Private Shared Function LibraryTitles(ByVal main As frmPeltazoGUI) As String()
        Dim all As WMPLib.IWMPPlaylist = main.MediaPlayer.mediaCollection.getAll()
        Return Enumerable.Range(0, all.count).Select(Function(i) all.Item(i).name).OrderBy(Function(t) t, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Once the folder dialog that Browse shows is up, opens My Computer and its drives in the
    ''' dialog's tree, chooses folder there and clicks OK.
    ''' </summary>
    Private Shared Sub ChooseFolderLater(ByVal folder As String)
        ' The work is scheduled rather than done at once because the Browse click does not return
        ' until the folder dialog closes. The queued code finds and drives the dialog from inside
        ' that wait.
        Later(Sub()
                  Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                  ' A recursive lambda has to be declared, as Nothing, before it is assigned, so
                  ' that its body can call itself. It yields every descendant control depth first,
                  ' each control before its own children.
                  all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(all(k)))
                  ' The dialog is recognised by holding a control whose runtime type has this
                  ' name, not by its title. Single throws if no open form, or more than one, holds
                  ' such a tree.
                  Dim dialog As Form = Application.OpenForms.Cast(Of Form).Single(Function(f) all(f).Any(Function(c) c.GetType().Name = "FolderBrowserTreeView"))
                  Dim tree As TreeView = all(dialog).OfType(Of TreeView).Single(Function(c) c.GetType().Name = "FolderBrowserTreeView")
                  Dim computer As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "My Computer")
                  computer.Expand()
                  For Each drive As TreeNode In computer.Nodes
                      drive.Expand()
                  Next
                  ' SelectedPath is set by reflection on the tree's runtime type, by name, because
                  ' the declared TreeView type has no such property. The drives are expanded
                  ' before this is set.
                  tree.GetType().GetProperty("SelectedPath").SetValue(tree, folder)
                  ' The OK button is matched with any mnemonic ampersand removed, so a caption of
                  ' "&OK" matches too.
                  all(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
              End Sub)
    End Sub

    <Fact>
    Public Sub AddMedia_TypedFileIsAddedOnOK()
        Run(Sub()
                Dim main As frmPeltazoGUI = Start()
                Dim mp3 As String = Song("Road Song", "The Band", "Rock")
                main.mnuAdd.PerformClick()
                Dim add As frmAddFiles = Open(Of frmAddFiles)()
                add.txtFile.Text = mp3
                add.cmdOK.PerformClick()
                ' OK on a typed path is expected to hide the dialog and to store the file under
                ' its tag title, with the source URL kept exactly as typed.
                Assert.False(add.Visible)
                Assert.Equal({"Road Song"}, LibraryTitles(main))
                Assert.Equal(mp3, main.MediaPlayer.mediaCollection.getByName("Road Song").Item(0).sourceURL)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddMedia_FolderAddsItsAudioFilesAndTickedSubfolders()
        Run(Sub()
                ' The layout is top.mp3 and an empty clip.wma at the top beside notes.txt, Inner
                ' one folder down, and Deep two folders down.
                Song("Top", "A", "Rock", fileName:="top.mp3")
                File.WriteAllText(Path.Combine(MusicFolder(), "clip.wma"), "")
                File.WriteAllText(Path.Combine(MusicFolder(), "notes.txt"), "")
                Song("Inner", "A", "Rock", subFolder:="inner")
                Song("Deep", "A", "Rock", subFolder:=Path.Combine("inner", "deep"))
                Dim main As frmPeltazoGUI = Start()
                main.mnuAdd.PerformClick()
                ' The first pass runs with subfolders unticked, so only the two audio files at the
                ' top are expected. The text file is never added, although the empty wma is.
                Open(Of frmAddFiles)().cksubFolders.Checked = False
                ' This is queued before Browse is clicked, because Browse waits on the dialog
                ' until it is closed.
                ChooseFolderLater(MusicFolder())
                Open(Of frmAddFiles)().cmdBrowse.PerformClick()
                ' The untagged wma shows under its file name without the extension.
                Assert.Equal({"Top", "clip"}, LibraryTitles(main))
                Assert.Equal("2", main.lblSongCount.Text)
                main.mnuAdd.PerformClick()
                Open(Of frmAddFiles)().cksubFolders.Checked = True
                ChooseFolderLater(MusicFolder())
                Open(Of frmAddFiles)().cmdBrowse.PerformClick()
                ' With subfolders ticked, Inner one level down is added but Deep two levels down
                ' is not. Top and clip are not added twice, so the count rises from 2 to 3 rather
                ' than to 5.
                Assert.Equal({"Inner", "Top", "clip"}, LibraryTitles(main))
                Assert.Equal("3", main.lblSongCount.Text)
                ' Each Browse is expected to close the add dialog once its folder is taken.
                Assert.Empty(Application.OpenForms.OfType(Of frmAddFiles))
            End Sub)
    End Sub

    <Fact>
    Public Sub Browse_ViewsShowEachListWithItsCount_AndTheVideoViewTheQueueBesideThePlayer()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", "Highway"), Song("Blue", "Miles", "Jazz"), Song("Train", "The Band", "Rock", "Highway"))
                Dim main As frmPeltazoGUI = Start()
                Dim lists As ListBox() = {main.SongList, main.ArtistList, main.GenreList, main.AlbumList}
                ' Each tuple pairs a view menu, the one list that must then be the only visible
                ' one, and the count label text. Two songs share Highway and Blue is given no
                ' album, so the albums view shows the singular "1 Album".
                For Each view As Tuple(Of MenuItem, ListBox, String) In {Tuple.Create(main.mnuArtists, main.ArtistList, "2 Artists"), Tuple.Create(main.mnuGenres, main.GenreList, "2 Genres"), Tuple.Create(main.mnuAlbums, main.AlbumList, "1 Album"), Tuple.Create(main.mnuSongs, main.SongList, "3 Songs")}
                    view.Item1.PerformClick()
                    Assert.Equal({view.Item2}, lists.Where(Function(l) l.Visible).ToArray())
                    Assert.Equal(view.Item3, main.lblSongCount.Text)
                Next
                ' Albums is chosen before the video view so that leaving the video view can be
                ' shown to return to that same list, not to the songs view.
                main.mnuAlbums.PerformClick()
                main.mnuViewVideo.PerformClick()
                Assert.Empty(lists.Where(Function(l) l.Visible).ToArray())
                Assert.True(main.MediaPlayer.Visible)
                ' In the video view the queue narrows to 200 pixels at the left edge beside the
                ' player. Back in the library it returns to 288 pixels wide, starting at 292.
                Assert.Equal({4, 200}, {main.PlayList.Left, main.PlayList.Width})
                Assert.Equal("Library", main.lblShowing.Text)
                ' The "Library" label is the way back from the video view. Its Click event is
                ' raised directly, since a label has no PerformClick.
                Raise(main.lblShowing, "Click")
                Assert.Equal({main.AlbumList}, lists.Where(Function(l) l.Visible).ToArray())
                Assert.False(main.MediaPlayer.Visible)
                Assert.Equal({292, 288}, {main.PlayList.Left, main.PlayList.Width})
            End Sub)
    End Sub

    <Fact>
    Public Sub Queue_DoubleClickingASongArtistGenreOrAlbumQueuesAndPlaysIt()
        Run(Sub()
                ' Blue shares the Highway album with Road Song, and Train is Jazz with no album.
                ' Each double-click replaces the queue rather than adding to it, and playback
                ' starts at the first queued song.
                Library(Song("Road Song", "The Band", "Rock", "Highway", 30), Song("Blue", "Miles", "Jazz", "Highway", 30), Song("Train", "The Band", "Jazz", "", 30))
                Dim main As frmPeltazoGUI = Start()
                DoubleClickRow(main.SongList, "Blue")
                ' The status is waited for rather than read at once. The title and artist labels
                ' are checked only after it reports Playing.
                WaitFor(Function() main.lblStatus.Text = "Playing")
                Assert.Equal({"Blue", "Miles"}, {main.lblTitle.Text, main.lblArtist.Text})
                Assert.Equal({"Blue"}, Rows(main.PlayList))
                DoubleClickRow(main.ArtistList, "The Band")
                WaitFor(Function() main.lblTitle.Text = "Road Song")
                Assert.Equal({"Road Song", "Train"}, Rows(main.PlayList))
                ' The count under the queue uses the plural form for two songs.
                Assert.Equal("2 Songs", main.lblPlaySongs.Text)
                DoubleClickRow(main.GenreList, "Jazz")
                WaitFor(Function() main.lblTitle.Text = "Blue")
                Assert.Equal({"Blue", "Train"}, Rows(main.PlayList))
                DoubleClickRow(main.AlbumList, "Highway")
                WaitFor(Function() main.lblTitle.Text = "Road Song")
                ' The album queue keeps collection order: Road Song before Blue, with Train left
                ' out because its album is empty.
                Assert.Equal({"Road Song", "Blue"}, Rows(main.PlayList))
                Assert.Equal("Playing", main.lblStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Queue_PlayAllAndTheSongMenu()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", seconds:=30), Song("Blue", "Miles", "Jazz", seconds:=30), Song("Train", "The Band", "Jazz", seconds:=30))
                Dim main As frmPeltazoGUI = Start()
                ' Play All queues the whole library in collection order and starts with its first
                ' song.
                main.mnuPlayAll.PerformClick()
                WaitFor(Function() main.lblStatus.Text = "Playing")
                Assert.Equal({"Road Song", "Blue", "Train"}, Rows(main.PlayList))
                Assert.Equal("Road Song", main.lblTitle.Text)
                main.SongList.SelectedItem = "Blue"
                ' Play from the song list's context menu replaces the queue with the selected song
                ' alone.
                main.rmnuPlay.PerformClick()
                WaitFor(Function() main.lblTitle.Text = "Blue")
                Assert.Equal({"Blue"}, Rows(main.PlayList))
                ' The selection is cleared first so that only Train is selected. Add to Play List
                ' then appends it to the current queue instead of replacing the queue.
                main.SongList.ClearSelected()
                main.SongList.SelectedItem = "Train"
                main.rmnuAddtoPlay.PerformClick()
                Assert.Equal({"Blue", "Train"}, Rows(main.PlayList))
                Assert.Equal("2 Songs", main.lblPlaySongs.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Queue_ThePlayListMenuAndTooltip()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", seconds:=66), Song("Blue", "Miles", "Jazz", seconds:=30), Song("Train", "The Band", "Jazz", seconds:=30))
                Dim main As frmPeltazoGUI = Start()
                main.mnuPlayAll.PerformClick()
                ' The tooltip follows the row under the last mouse position. The move sets the
                ' row, and the hover builds the text from that song's genre, artist and length,
                ' one line each.
                Raise(main.PlayList, "MouseMove", ClickAt(5))
                Raise(main.PlayList, "MouseHover")
                Assert.Equal("Genre: Rock" & vbCrLf & "Artist: The Band" & vbCrLf & "Length: 01:05" & vbCrLf, main.ToolTip.GetToolTip(main.PlayList))
                ' ItemHeight * 3 \ 2 lands in the middle of the second row. For example, with a
                ' 13-pixel row that is y = 19, row index 1, which is Blue.
                Raise(main.PlayList, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, main.PlayList.ItemHeight * 3 \ 2, 0))
                Raise(main.PlayList, "MouseHover")
                Assert.StartsWith("Genre: Jazz" & vbCrLf & "Artist: Miles", main.ToolTip.GetToolTip(main.PlayList))
                ' ItemHeight * 7 \ 2 lands in the fourth row, past the three queued songs, where
                ' the tooltip is expected to be blank.
                Raise(main.PlayList, "MouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, main.PlayList.ItemHeight * 7 \ 2, 0))
                Raise(main.PlayList, "MouseHover")
                Assert.Equal("", main.ToolTip.GetToolTip(main.PlayList))
                main.PlayList.SelectedIndex = 2
                ' Play from the queue menu starts the selected row, here the third, Train.
                main.rmnuPLplay.PerformClick()
                WaitFor(Function() main.lblTitle.Text = "Train")
                main.PlayList.SelectedIndex = 0
                ' Removing the first row and then the second leaves only Blue. The player's own
                ' current playlist shrinks along with the visible queue, down to one item.
                main.rmnuPLremove.PerformClick()
                Assert.Equal({"Blue", "Train"}, Rows(main.PlayList))
                main.PlayList.SelectedIndex = 1
                main.rmnuPLremove.PerformClick()
                Assert.Equal({"Blue"}, Rows(main.PlayList))
                Assert.Equal(1, main.MediaPlayer.currentPlaylist.count)
                main.PlayList.SelectedIndex = 0
                ' Edit from the queue menu opens the editor filled with the selected song's title,
                ' artist and genre.
                main.rmnuPLedit.PerformClick()
                Dim edit As frmEditInfomation = Open(Of frmEditInfomation)()
                Assert.Equal({"Blue", "Miles", "Jazz"}, {edit.txtTitle.Text, edit.txtArtist.Text, edit.txtGenre.Text})
                ' Renamed after another song, it keeps its own row in the song list.
                edit.txtTitle.Text = "Train"
                edit.cmdOK.PerformClick()
                ' The rows are sorted so that only their content is compared. Both Train rows must
                ' remain, the renamed one and the original.
                Assert.Equal({"Road Song", "Train", "Train"}, Rows(main.SongList).OrderBy(Function(t) t))
            End Sub)
    End Sub

    <Fact>
    Public Sub Transport_PlayPauseNextPreviousSeekAndStop()
        Run(Sub()
                ' Two 40-second songs, so the seek checks below can turn pixels into seconds.
                Library(Song("One", "A", "Rock", seconds:=40), Song("Two", "A", "Rock", seconds:=40))
                Dim main As frmPeltazoGUI = Start()
                DoubleClickRow(main.ArtistList, "A")
                WaitFor(Function() main.lblStatus.Text = "Playing")
                ' The same play button both pauses and resumes.
                Raise(main.cmdPlay, "Click")
                WaitFor(Function() main.lblStatus.Text = "Paused")
                Raise(main.cmdPlay, "Click")
                WaitFor(Function() main.lblStatus.Text = "Playing")
                Raise(main.cmdNext, "Click")
                WaitFor(Function() main.lblTitle.Text = "Two")
                Raise(main.cmdPrev, "Click")
                WaitFor(Function() main.lblTitle.Text = "One")
                Dim box As PictureBox = main.Slider.sliderBox
                ' The click lands at the middle of the track, half of the width left over after
                ' the bar. It is expected to seek to about half of 40 seconds, between 19.5 and
                ' 21, and the elapsed label is expected to follow.
                Raise(box, "MouseDown", ClickAt((box.Width - main.Slider.sliderBar.Width) \ 2))
                Assert.InRange(main.MediaPlayer.controls.currentPosition, 19.5, 21.0)
                WaitFor(Function() main.lblDuration.Text = "00:20" OrElse main.lblDuration.Text = "00:21")
                ' Dragging the bar follows the pointer, and the bar stays where it is held while playing.
                Dim bar As PictureBox = main.Slider.sliderBar
                Raise(bar, "MouseDown", ClickAt(4))
                ' The pointer moves from x 4 to x 102 with the button down. The bar should
                ' therefore move 98 pixels and end at its old Left plus 98.
                Dim held As Integer = bar.Left + 98
                Raise(bar, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 4 + 98, 2, 0))
                Assert.Equal(held, bar.Left)
                ' Pumping messages for 600 ms while the song plays checks that position updates do
                ' not pull the held bar back.
                Pump(600)
                Raise(bar, "MouseUp", ClickAt(4))
                ' Release seeks to the bar's position scaled over a 392-pixel track for 40
                ' seconds. For example, a bar at 196 seeks to 196 × 40 / 392 = 20 seconds, and
                ' half a second either way is allowed.
                Assert.InRange(main.MediaPlayer.controls.currentPosition, held * 40 / 392 - 0.5, held * 40 / 392 + 0.5)
                Raise(main.cmdStop, "Click")
                WaitFor(Function() main.lblStatus.Text = "Stopped")
                ' Stop rewinds to the start and returns the bar to the left edge.
                Assert.Equal(0.0, main.MediaPlayer.controls.currentPosition)
                Assert.Equal(0, main.Slider.sliderBar.Left)
            End Sub)
    End Sub

    <Fact>
    Public Sub Transport_ALongTitleScrolls()
        Run(Sub()
                ' The title is too long for the label, so a timer scrolls it.
                Dim title As String = "A Very Long Song Title That Cannot Fit Here"
                Library(Song(title, "A", "Rock", seconds:=30))
                Dim main As frmPeltazoGUI = Start()
                DoubleClickRow(main.SongList, title)
                ' Waits up to 6 seconds for two scroll steps, after which the label shows the
                ' title from its third character on. The scroll timer is still expected to be
                ' running afterwards.
                WaitFor(Function() main.lblTitle.Text = title.Substring(2).PadRight(39), 6000)
                Assert.True(main.tmrTextScroll.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Volume_MarkerSetsTheVolume_SpeakerAndMenuMute()
        Run(Sub()
                Dim main As frmPeltazoGUI = Start()
                ' A click 40 pixels into the marker gives volume 50 with the bar at 40, so each
                ' volume step is 0.8 pixels. The same scale puts volume 40 at 32 in the voice and
                ' exit tests.
                Raise(main.VolumeMarker, "MouseDown", ClickAt(40))
                Assert.Equal(50, main.MediaPlayer.settings.volume)
                Assert.Equal(40, main.VolumeMarker.VolumeBar.Left)
                ' The speaker image and the Sound Off menu share one mute state. Each toggles the
                ' player's mute, the menu check and the speaker tooltip, which always offers the
                ' opposite action.
                Raise(main.imgVolume, "Click")
                Assert.Equal({True, True}, {main.MediaPlayer.settings.mute, main.mnuSoundOff.Checked})
                Assert.Equal("Turn Sound On", main.ToolTip.GetToolTip(main.imgVolume))
                main.mnuSoundOff.PerformClick()
                Assert.Equal({False, False}, {main.MediaPlayer.settings.mute, main.mnuSoundOff.Checked})
                Assert.Equal("Turn Sound Off", main.ToolTip.GetToolTip(main.imgVolume))
            End Sub)
    End Sub

    <Fact>
    Public Sub Volume_TheBarFollowsTheDragAndMarksThePreferencesChanged()
        Run(Sub()
                Dim main As frmPeltazoGUI = Start()
                Raise(main.VolumeMarker.VolumeBar, "MouseDown", ClickAt(4))
                ' With the left button down, the pointer moves 20 pixels to the left of where the
                ' bar was grabbed. The release is expected to leave the volume at 80.
                Raise(main.VolumeMarker.VolumeBar, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 4 - 20, 2, 0))
                Raise(main.VolumeMarker.VolumeBar, "MouseUp", ClickAt(4))
                Assert.Equal(80, main.MediaPlayer.settings.volume)
                ' Saving changed preferences on exit is the Exit test's part.
                Assert.True(main.updatePrefs)
            End Sub)
    End Sub

    <Fact>
    Public Sub Shuffle_ButtonAndMenuToggleIt_SavedOnClose()
        Run(Sub()
                Dim main As frmPeltazoGUI = Start()
                ' The button and the menu toggle one setting, and the menu check mirrors the
                ' player's Shuffle mode.
                Raise(main.cmdShuffle, "Click")
                Assert.Equal({True, True}, {main.mnuShuffle.Checked, main.MediaPlayer.settings.getMode("Shuffle")})
                Assert.Equal("Turn Shuffle Off", main.ToolTip.GetToolTip(main.cmdShuffle))
                main.mnuShuffle.PerformClick()
                Assert.Equal({False, False}, {main.mnuShuffle.Checked, main.MediaPlayer.settings.getMode("Shuffle")})
                ' Shuffle is turned back on before closing, so the saved value differs from the
                ' state just checked.
                main.mnuShuffle.PerformClick()
                main.Close()
                ' Closing finishes later, so the test waits up to 8 seconds for every form to
                ' close before it reads the file.
                WaitFor(Function() Application.OpenForms.Count = 0, 8000)
                ' The setting has to appear as a whole line of the saved file, not merely inside
                ' one.
                Assert.Contains("<Shuffle>True", ReadFile("peltazo.pref").Split(ControlChars.Lf))
            End Sub)
    End Sub

    <Fact>
    Public Sub Edit_MarksInvalidFields_ChangesEverySongOfTheArtist_AndRewritesTheGrammar()
        Run(Sub()
                ' "Bad/Title" holds a reserved slash and has an empty genre, and Train shares its
                ' artist.
                Library(Song("Bad/Title", "The Band", ""), Song("Train", "The Band", "Rock"), Song("Blue", "Miles", "Jazz"))
                Dim main As frmPeltazoGUI = Start()
                ' The marks are gathered inside the scheduled code, which runs while the edit
                ' dialog is up, and they are asserted once the menu click returns.
                Dim marks As String() = Nothing
                main.SongList.SelectedItem = "Bad/Title"
                Answer("Yes")
                Later(Sub()
                          Dim edit As frmEditInfomation = Open(Of frmEditInfomation)()
                          marks = {edit.titleStatus.Visible & " " & edit.titleStatus.Text, CStr(edit.artistStatus.Visible), edit.genreStatus.Visible & " " & edit.genreStatus.Text}
                          edit.txtTitle.Text = "Good Title"
                          edit.txtArtist.Text = "The Group"
                          edit.cmdOK.PerformClick()
                      End Sub)
                main.rmnuEditFile.PerformClick()
                ' The title shows "Invalid Character." for the slash, the artist shows no mark,
                ' and the empty genre shows "Empty.". These are the messages validString sets.
                Assert.Equal({"True Invalid Character.", "False", "True Empty."}, marks)
                Assert.Equal({"Blue", "Good Title", "Train"}, Rows(main.SongList))
                ' Renaming the artist on one song changes Train as well, so The Band disappears
                ' from the artist list.
                Assert.Equal({"Miles", "The Group"}, Rows(main.ArtistList))
                Assert.Equal("The Group", main.MediaPlayer.mediaCollection.getByName("Train").Item(0).getItemInfo("Artist"))
                ' The new artist name is now a recognised phrase, which shows the grammar was
                ' rewritten after the edit.
                Say(main, "Artist The Group")
                Assert.Equal({"Good Title", "Train"}, Rows(main.PlayList))
            End Sub)
    End Sub

    <Fact>
    Public Sub Discs_StatusIconLabelClickDriveMenuAndSpokenPlayCdAndDvd()
        Run(Sub()
                ' Each drive in the variable is a Letter:=folder pair, separated by semicolons. D
                ' holds one track and E starts empty.
                Song("Track One", "A", "Rock", subFolder:="Road Trip")
                Dim dvd As String = Path.Combine(MusicFolder(), "Unknown DVD")
                Directory.CreateDirectory(dvd)
                Environment.SetEnvironmentVariable("WMP_CDROM_DRIVES", "D:=" & Path.Combine(MusicFolder(), "Road Trip") & ";E:=" & dvd)
                Try
                    Dim main As frmPeltazoGUI = Start()
                    ' With media on D only, the disc icon is tagged Single and the label names D
                    ' and its folder.
                    Assert.Equal({"Single", "[D:] Road Trip"}, {CStr(main.statusCD.Tag), main.lblCD.Text})
                    Assert.Equal(Cursors.Hand, main.statusCD.Cursor)
                    ' Clicking the disc icon queues that disc's tracks.
                    Raise(main.statusCD, "Click")
                    Assert.Equal({"Track One"}, Rows(main.PlayList))
                    ' A file added to E while the program runs is expected to be noticed, turning
                    ' the tag to Multiple and the label to E.
                    Song("Title 1", "", "", subFolder:="Unknown DVD")
                    WaitFor(Function() CStr(main.statusCD.Tag) = "Multiple")
                    Assert.Equal("[E:] Unknown DVD", main.lblCD.Text)
                    ' Spoken "Play DVD" picks E and "Play CD" picks D.
                    Say(main, "Play DVD")
                    WaitFor(Function() main.lblTitle.Text = "Title 1")
                    Assert.Equal({"Title 1"}, Rows(main.PlayList))
                    Say(main, "Play CD")
                    WaitFor(Function() main.lblTitle.Text = "Track One")
                    ' The drive menu fills its entries on Popup, one per drive, and hides the
                    ' third entry, which is unused.
                    Raise(main.mnuCDcollection, "Popup")
                    Assert.Equal({"[D:] Road Trip", "[E:] Unknown DVD"}, {main.mnuCD1.Text, main.mnuCD2.Text})
                    Assert.False(main.mnuCD3.Visible)
                    main.mnuCD2.PerformClick()
                    Assert.Equal({"Title 1"}, Rows(main.PlayList))
                    Assert.Equal("[E:] Unknown DVD", main.lblCD.Text)
                Finally
                    ' Finally clears the variable, so no later test sees these drives even when an
                    ' assertion fails.
                    Environment.SetEnvironmentVariable("WMP_CDROM_DRIVES", Nothing)
                End Try
            End Sub)
    End Sub
End Class
