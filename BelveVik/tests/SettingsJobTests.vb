Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' The setting-up, speech, help and leaving jobs of the program, run through its own forms and
''' handlers with the stand-ins beneath, as a user drives them.
''' </summary>
Public Class SettingsJobTests

    ''' <summary>The lines the program has spoken or played so far in this test.</summary>
    Private Shared Function Lines() As String()
        ' Splits on CRLF or LF, so either line ending works, and drops empty lines, so Last is the
        ' last non-empty thing said.
        Return Said().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>The tree node of an event in frmSounds, or its Formal or Casual child.</summary>
    Private Shared Function SoundNode(ByVal sounds As frmSounds, ByVal eventName As String, Optional ByVal choice As String = Nothing) As TreeNode
        ' Takes the first node with that text and throws if the event or the choice is absent.
        Dim node As TreeNode = sounds.tvSounds.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = eventName)
        If choice Is Nothing Then Return node
        Return node.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = choice)
    End Function

    ''' <summary>
    ''' Clicks something that hands a page or link to the desktop's opener. This Mono cannot hand
    ''' one over from Process.Start: it raises Win32Exception with "access denied" (5) for a file it
    ''' found but cannot run, and "file not found" (2) for a link. Only the code given is let pass.
    ''' </summary>
    Private Shared Sub OpenOnDesktop(ByVal click As Action, ByVal codeLetPass As Integer)
        Try
            click()
        Catch ex As Exception When TypeOf If(ex.InnerException, ex) Is Win32Exception AndAlso CType(If(ex.InnerException, ex), Win32Exception).NativeErrorCode = codeLetPass
        End Try
    End Sub

    ''' <summary>
    ''' Runs action on the form of type T once the program shows it, from the message loop while
    ''' the program waits on it. Mono puts a timer made before the thread has a message queue
    ''' aside until a window is activated, which Show does not do; DoEvents makes the queue first.
    ''' </summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        Application.DoEvents()
        ' The lambda is declared before it is assigned so that it can reschedule itself.
        Dim poll As Action = Nothing
        poll = Sub()
                   ' LastOrDefault takes the most recently opened form of the type.
                   Dim form As T = Application.OpenForms.OfType(Of T)().LastOrDefault()
                   ' Until the form exists and is visible, the poll runs again 50 ms later. The
                   ' action runs only once.
                   If form Is Nothing OrElse Not form.Visible Then
                       Later(poll, 50)
                   Else
                       action(form)
                   End If
               End Sub
        Later(poll, 50)
    End Sub

    <Fact>
    Public Sub FirstTimeWizard_SpeechSettingsNextAndFinish()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"))
                ' With ft set to True, Start shows the first-time wizard, so the handler is set up
                ' before Start.
                WritePref("<ft>True")
                Dim wizard As frmFirstTime = Nothing
                ' The results are kept in locals and asserted after Start returns.
                Dim enabledBySettings, nextPage As Boolean
                WhenShown(Of frmFirstTime)(Sub(shown)
                    wizard = shown
                    ' The speech settings link opens the speech control panel, recorded as a
                    ' ControlPanelItem line, and enables the wizard's main button.
                    Raise(wizard.lnkSystem, "LinkClicked", New LinkLabelLinkClickedEventArgs(wizard.lnkSystem.Links(0)))
                    enabledBySettings = wizard.Button1.Enabled
                    wizard.Button1.PerformClick()
                    ' After Next, the configure panel is hidden and the button reads Finish.
                    nextPage = wizard.Button1.Text = "Finish" AndAlso Not wizard.pnlConfigure.Visible
                    ' The website link is a link, so handing it over fails with file not found,
                    ' code 2.
                    OpenOnDesktop(Sub() Raise(wizard.lnkWebsite, "LinkClicked", New LinkLabelLinkClickedEventArgs(wizard.lnkWebsite.Links(0))), 2)
                    ' Start has written the grammar already; Finish writes it again.
                    File.Delete(Path.Combine(Folder, "grammar.xml"))
                    wizard.Button1.PerformClick()
                End Sub)
                Start()
                Assert.Contains("ControlPanelItem: " & Folder & "\sapi.cpl", Said())
                Assert.True(enabledBySettings)
                Assert.True(nextPage)
                Assert.False(wizard.Visible)
                ' Finish wrote a fresh grammar and turned the first-time flag off.
                Assert.Contains("<P>Find Road Song</P>", ReadFile("grammar.xml"))
                Assert.Contains("<ft>False", ReadFile("peltazo.pref"))
            End Sub)
    End Sub

    <Fact>
    Public Sub FirstTimeWizard_SkipWarnsFirst()
        Run(Sub()
                WritePref("<ft>True")
                Dim cancelled, skipped As Boolean
                WhenShown(Of frmFirstTime)(Sub(wizard)
                    ' Cancel on the skip warning keeps the wizard on its configure page with Next.
                    Answer("Cancel")
                    wizard.Button2.PerformClick()
                    cancelled = wizard.pnlConfigure.Visible AndAlso wizard.Button1.Text = "Next"
                    Answer("OK")
                    ' OK skips to the last page, with Finish enabled and skip disabled.
                    wizard.Button2.PerformClick()
                    skipped = wizard.Button1.Text = "Finish" AndAlso wizard.Button1.Enabled AndAlso Not wizard.Button2.Enabled
                    wizard.Button1.PerformClick()
                End Sub)
                Start()
                Assert.True(cancelled)
                Assert.True(skipped)
            End Sub)
    End Sub

    <Fact>
    Public Sub VoiceCommands_FindArtistGenreAlbum()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", "Highway"), Song("Blue", "Miles", "Jazz", "Kind"))
                Dim main As frmPeltazoGUI = Start()
                Say(main, "Find Blue")
                ' Finding a song plays it along with the formal SongFound sound.
                WaitFor(Function() main.lblStatus.Text = "Playing" AndAlso main.lblTitle.Text = "Blue")
                Assert.Contains("formal\SongFound.wav", Said())
                Say(main, "Artist The Band")
                ' The Artist, Genre and Album commands each replace the queue with the matching
                ' songs.
                Assert.Equal({"Road Song"}, main.PlayList.Items.Cast(Of String))
                Say(main, "Genre Jazz")
                Assert.Equal({"Blue"}, main.PlayList.Items.Cast(Of String))
                Say(main, "Album Highway")
                Assert.Equal({"Road Song"}, main.PlayList.Items.Cast(Of String))
                ' Deleting a song leaves its phrase in the grammar.
                main.SongList.SelectedItem = "Blue"
                Answer("Yes")
                ' The delete asks for confirmation, which was answered Yes.
                main.rmnuDelete.PerformClick()
                Say(main, "Find Blue")
                ' The grammar still holds "Find Blue", so the phrase is heard but the not-found
                ' sound plays.
                Assert.Contains("formal\SongNotFound.wav", Said())
            End Sub)
    End Sub

    <Fact>
    Public Sub VoiceCommands_Transport()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"), Song("Blue", "Miles", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                Say(main, "Genre Rock")
                WaitFor(Function() main.lblStatus.Text = "Playing" AndAlso main.lblTitle.Text = "Road Song")
                Say(main, "Pause")
                WaitFor(Function() main.lblStatus.Text = "Paused")
                Say(main, "Play")
                WaitFor(Function() main.lblStatus.Text = "Playing")
                Say(main, "Next")
                WaitFor(Function() main.lblTitle.Text = "Blue")
                Say(main, "Previous")
                WaitFor(Function() main.lblTitle.Text = "Road Song")
                Say(main, "Stop")
                WaitFor(Function() main.lblStatus.Text = "Stopped")
                ' Each transport command plays its own sound from the Buttercup voice's formal
                ' folder.
                For Each sound As String In {"Paused", "Playing", "Next", "Previous", "Stopped"}
                    Assert.Contains("Buttercup\formal\" & sound & ".wav", Said())
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub VoiceCommands_ViewsVolumeQuestionsAndClose()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                Say(main, "View Artists")
                ' A spoken view change also checks the matching menu item.
                Assert.True(main.ArtistList.Visible AndAlso main.mnuArtists.Checked)
                Assert.False(main.SongList.Visible)
                Say(main, "Icon, what's playing?")
                ' Before anything plays, the answer is a fixed sentence. Afterwards it names the
                ' title and ends with the artist.
                Assert.Equal("Nothing is currently playing.", Lines().Last())
                Say(main, "Find Road Song")
                WaitFor(Function() main.lblStatus.Text = "Playing")
                Say(main, "Icon, what's playing?")
                Assert.Contains("Road Song", Lines().Last())
                Assert.EndsWith("by The Band", Lines().Last())
                Say(main, "Icon, is the sound on?")
                Assert.Equal("Yes", Lines().Last())
                Say(main, "Icon, what's your status?")
                Assert.Equal("I am Playing", Lines().Last())
                Say(main, "Volume 40")
                Assert.Equal(40, main.MediaPlayer.settings.volume)
                ' Volume 40 puts the bar at 32, at 0.8 pixels per step.
                Assert.Equal(32, main.VolumeMarker.VolumeBar.Left)
                Say(main, "View Commands")
                Dim commands As frmCommands = Open(Of frmCommands)()
                ' Spoken Close shuts the commands window that was opened by voice.
                Say(main, "Close")
                Assert.False(commands.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub VoiceCommands_WithCommandString()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"))
                WritePref("<CommandString>Hey Computer")
                Dim main As frmPeltazoGUI = Start()
                ' Start writes the grammar with the prefix already in place.
                Assert.Contains("<P>Hey Computer Play</P>", ReadFile("grammar.xml"))
                Say(main, "Hey Computer Find Road Song")
                WaitFor(Function() main.lblStatus.Text = "Playing" AndAlso main.lblTitle.Text = "Road Song")
                Say(main, "Hey Computer Pause")
                WaitFor(Function() main.lblStatus.Text = "Paused")
                ' The Icon questions are spoken without the prefix and are still answered.
                Say(main, "Icon, what's your status?")
                Assert.Equal("I am Paused", Lines().Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub Grammar_WriteViewAndEnableSpeech()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"))
                WritePref("<DebugMenu>True")
                Dim main As frmPeltazoGUI = Start()
                Assert.True(main.mnuDebug.Visible)
                ' Blue is added after start, so only the menu's rewrite can put its phrase in the
                ' file.
                Library(Song("Blue", "Miles", "Jazz"))
                main.mnuWriteGrammar.PerformClick()
                Assert.Contains("<P>Find Blue</P>", ReadFile("grammar.xml"))
                main.mnuViewGF.PerformClick()
                Assert.Contains("<P>Find Blue</P>", Open(Of frmGrammarFile)().rtxtGrammar.Text)
                ' The label is cleared first, so the text it shows after the click proves the menu
                ' set it.
                main.SpeechController.lblStatus.Text = ""
                main.mnuEnaSpeech.PerformClick()
                Assert.Equal("Speech Initialized", main.SpeechController.lblStatus.Text)
                Say(main, "Find Blue")
                WaitFor(Function() main.lblTitle.Text = "Blue")
            End Sub)
    End Sub

    <Fact>
    Public Sub ExcludedNotice_SuppressHidesIt()
        Run(Sub()
                Library(Song("Bad/Title", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                ' A title with a slash makes the excluded notice show at start.
                Assert.True(main.notifyExcludedMedia.Visible)
                WhenShown(Of frmExcludedNotify)(Sub(notice)
                    notice.ckSuppress.Checked = True
                    notice.cmdOK.PerformClick()
                End Sub)
                ' Capture is set so the test can show that the click releases it.
                main.notifyExcludedMedia.Capture = True
                Raise(main.notifyExcludedMedia, "Click")
                Assert.False(main.notifyExcludedMedia.Capture)
                Assert.False(main.notifyExcludedMedia.Visible)
                Assert.Contains("<SuppressExcluded>True", ReadFile("peltazo.pref"))
                ' Suppressing closes the notice without opening the excluded list, and it writes
                ' SuppressExcluded to the preferences file.
                Assert.Empty(Application.OpenForms.OfType(Of frmMissingInfo))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExcludedNotice_ViewListShowsTheExcludedSongs()
        Run(Sub()
                Library(Song("Bad/Title", "The Band", "Rock"), Song("Road Song", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                WhenShown(Of frmExcludedNotify)(Sub(notice) notice.cmdViewList.PerformClick())
                Raise(main.notifyExcludedMedia, "Click")
                Dim list As frmMissingInfo = Open(Of frmMissingInfo)()
                ' Only the excluded song is listed, and the count label keeps "Songs" even for
                ' one.
                Assert.Equal({"Bad/Title"}, list.lstTitle.Items.Cast(Of String))
                Assert.Equal("1 Songs", list.lblCount.Text)
                ' Viewing the list leaves the notice showing.
                Assert.True(main.notifyExcludedMedia.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExcludedList_EditFixesTheSongAndTheGrammar()
        Run(Sub()
                Library(Song("Bad/Title", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                main.mnuMissSongs.PerformClick()
                Dim list As frmMissingInfo = Open(Of frmMissingInfo)()
                ' With no row selected, Edit opens nothing.
                list.cmdEdit.PerformClick()
                Assert.Empty(Application.OpenForms.OfType(Of frmEditInfomation))
                list.lstTitle.SelectedItem = "Bad/Title"
                WhenShown(Of frmEditInfomation)(Sub(edit)
                    edit.txtTitle.Text = "Bad Title"
                    edit.cmdOK.PerformClick()
                End Sub)
                list.cmdEdit.PerformClick()
                ' Once fixed, the song leaves this list at once and joins the song list under its
                ' new title.
                Assert.Empty(list.lstTitle.Items)
                Assert.Equal("0 Songs", list.lblCount.Text)
                Assert.Contains("Bad Title", main.SongList.Items.Cast(Of String))
                list.cmdOK.PerformClick()
                ' OK rewrites the excluded file as empty and rewrites the grammar with the new
                ' phrase.
                Assert.Equal("", ReadFile("excludedMedia.aini"))
                Assert.Contains("<P>Find Bad Title</P>", ReadFile("grammar.xml"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExcludedList_LoadExcludedMediaListsSongsLackingArtistOrGenre()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                ' Added since the grammar was written.
                Library(Song("No Artist", "", "Rock"), Song("No Genre", "Miles", ""))
                ' loadExludedMedia reads the player's library itself, so songs lacking an artist
                ' or a genre are listed even though the grammar was written before they were
                ' added.
                Dim list As New frmMissingInfo
                list.loadExludedMedia(main.MediaPlayer)
                Assert.Equal({"No Artist", "No Genre"}, list.lstTitle.Items.Cast(Of String).OrderBy(Function(t) t))
            End Sub)
    End Sub

    <Fact>
    Public Sub Options_OkSavesPreferencesAndRebuildsGrammar()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", seconds:=60), Song("Blue", "Miles", "Jazz", seconds:=60))
                Dim main As frmPeltazoGUI = Start()
                DoubleClickRow(main.SongList, "Road Song")
                WaitFor(Function() main.lblStatus.Text = "Playing")
                WhenShown(Of frmOptions)(Sub(options)
                    options.ckOpacity.Checked = True
                    ' Index 3 of the transparency box is saved as Opacity 30 and shows as a form
                    ' opacity of 0.7.
                    options.cboTrans.SelectedIndex = 3
                    options.ckNickName.Checked = False
                    options.ckCmdString.Checked = True
                    options.txtCommand.Text = "Computer"
                    options.cmdOK.PerformClick()
                End Sub)
                ' MenuItem6 opens Options, and its OK saves the preferences and rewrites the
                ' grammar.
                main.MenuItem6.PerformClick()
                Dim pref As String = ReadFile("peltazo.pref")
                Assert.Contains("<Opacity>30", pref)
                Assert.Contains("<Nickname>False", pref)
                Assert.Contains("<CommandString>Computer", pref)
                Assert.Contains("<P>Computer Find Road Song</P>", ReadFile("grammar.xml"))
                Assert.Equal(0.7, main.Opacity, 2)
                Assert.True(main.MenuItem6.Enabled)
                ' Playing resumes on the same song once Options closes.
                WaitFor(Function() main.MediaPlayer.currentMedia.name = "Road Song" AndAlso main.lblStatus.Text = "Playing")
                ' Playback resumed after OK is not taken back to that song by a later visit.
                DoubleClickRow(main.SongList, "Blue")
                WaitFor(Function() main.lblTitle.Text = "Blue")
                ' Cancel is expected to leave playback on Blue, not to go back to Road Song.
                WhenShown(Of frmOptions)(Sub(options) options.cmdCancel.PerformClick())
                main.MenuItem6.PerformClick()
                Pump(300)
                Assert.Equal("Blue", main.MediaPlayer.currentMedia.name)
                WhenShown(Of frmOptions)(Sub(options)
                    ' With the command text emptied, a plain Artist phrase must still be
                    ' recognised.
                    options.txtCommand.Text = ""
                    options.cmdOK.PerformClick()
                End Sub)
                main.MenuItem6.PerformClick()
                Say(main, "Artist The Band")
                Assert.Equal("Artist", main.SpeechController.getCommandType())
            End Sub)
    End Sub

    <Fact>
    Public Sub Sounds_TreeChoicesAreSavedOnOk()
        Run(Sub()
                ' Every sound key is set to 1 except Next and Okay, which are set to 2, all under
                ' the Buttercup voice.
                File.WriteAllLines(Path.Combine(Folder, "sounds.aini"), {"Voice: Buttercup"}.Concat(SoundKeys.Select(Function(k) k & ": " & If(k = "Next" OrElse k = "Okay", "2", "1"))))
                Start()
                Dim sounds As New frmSounds
                sounds.Show()
                ' Double-clicking Formal under Next, which is at 2, chooses level 1. Formal under
                ' Previous, already at 1, and the Paused node itself are expected to turn to 0.
                For Each node As TreeNode In {SoundNode(sounds, "Next", "Formal"), SoundNode(sounds, "Previous", "Formal"), SoundNode(sounds, "Paused")}
                    sounds.tvSounds.SelectedNode = node
                    Raise(sounds.tvSounds, "DoubleClick")
                Next
                sounds.cmdOK.PerformClick()
                Dim saved As String() = File.ReadAllLines(Path.Combine(Folder, "sounds.aini"))
                Assert.Contains("Next: 1", saved)
                Assert.Contains("Previous: 0", saved)
                Assert.Contains("Paused: 0", saved)
                ' Keys left untouched keep their levels, and Okay's level 2 maps to the Casual
                ' folder.
                Assert.Contains("Okay: 2", saved)
                Assert.Contains("Hello: 1", saved)
                Assert.Equal(Folder & "\sounds\Buttercup\Casual\Okay.wav", pVariables.getp_Okay())
            End Sub)
    End Sub

    <Fact>
    Public Sub Sounds_PlayPreviewsTheChosenVoice()
        Run(Sub()
                Start()
                Dim sounds As New frmSounds
                sounds.Show()
                sounds.tvSounds.SelectedNode = SoundNode(sounds, "Next")
                sounds.cmdPlay.PerformClick()
                ' With the event node selected, the preview uses its formal file.
                Assert.Equal("MediaFile: " & Folder & "\sounds\Buttercup\formal\Next.wav", Lines().Last())
                sounds.tvSounds.SelectedNode = SoundNode(sounds, "Goodbye", "Casual")
                sounds.cmdPlay.PerformClick()
                ' "MediaFile: " is 11 characters long, so Substring(11) leaves the path, which is
                ' turned into forward slashes before File.Exists checks it.
                Assert.True(File.Exists(Lines().Last().Substring(11).Replace("\", "/")))
                sounds.rbAlex.Checked = True
                sounds.tvSounds.SelectedNode = SoundNode(sounds, "Next", "Casual")
                sounds.cmdPlay.PerformClick()
                Assert.Equal("MediaFile: " & Folder & "\sounds\Alex\Casual\Next.wav", Lines().Last())
                ' With the computer voice, the preview speaks the line instead of playing a file.
                sounds.rbComp.Checked = True
                sounds.cmdPlay.PerformClick()
                Assert.Equal("Next song.", Lines().Last())
                sounds.cmdCancel.PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub Pronounce_SongArtistGenreAlbum()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", "Highway"))
                Dim main As frmPeltazoGUI = Start()
                main.SongList.SelectedItem = "Road Song"
                Raise(main.SongList, "MouseDown", ClickAt(5))
                main.mnuProSong.PerformClick()
                ' While nothing plays, Pronounce Song speaks only this sentence.
                Assert.Equal("There is no current title.", Lines().Last())
                DoubleClickRow(main.SongList, "Road Song")
                WaitFor(Function() main.lblTitle.Text = "Road Song")
                Raise(main.ArtistList, "MouseDown", ClickAt(5))
                Raise(main.GenreList, "MouseDown", ClickAt(5))
                Raise(main.AlbumList, "MouseDown", ClickAt(5))
                ' The count is taken first so that only the four new spoken lines are compared.
                Dim before As Integer = Lines().Length
                main.mnuProSong.PerformClick()
                main.mnuProArtist.PerformClick()
                main.mnuProGenre.PerformClick()
                main.mnuPronounceAlbum.PerformClick()
                ' Each pronounce item speaks its own field of the current song.
                Assert.Equal({"Road Song", "The Band", "Rock", "Highway"}, Lines().Skip(before))
            End Sub)
    End Sub

    <Fact>
    Public Sub RestorePreferences_WritesTheDefaults()
        Run(Sub()
                WritePref("<Opacity>30", "<Volume>40", "<Shuffle>True", "<CommandString>Computer")
                Library(Song("Road Song", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                ' Restore is expected to reset opacity and shuffle and to drop the command string,
                ' so plain commands work again.
                main.mnuRestorePref.PerformClick()
                Dim restored As String = ReadFile("peltazo.pref")
                WritePref()
                ' The restored file must match what WritePref writes when given no lines.
                Assert.Equal(ReadFile("peltazo.pref"), restored)
                Assert.Equal("Preferences have been reset.", Lines().Last())
                Assert.Equal(1.0, main.Opacity, 2)
                Assert.False(main.mnuShuffle.Checked)
                Say(main, "Artist The Band")
                Assert.Equal("The Band", main.SpeechController.getPhrase())
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpMenus_AboutCreditsCommandsContactAndSpeechOptions()
        Run(Sub()
                Dim main As frmPeltazoGUI = Start()
                main.mnuAbout.PerformClick()
                Dim about As frmCredits = Open(Of frmCredits)()
                Assert.Equal("About", about.Text)
                Assert.StartsWith("Version ", about.lblAbout1.Text)
                Assert.True(about.lblAbout1.Visible)
                Assert.False(about.lblCredits.Visible)
                about.cmdCredits.PerformClick()
                Assert.Equal("Credits", about.Text)
                Assert.True(about.lblCredits.Visible)
                Assert.False(about.lblAbout1.Visible)
                main.mnuCredits.PerformClick()
                Dim credits As frmCredits = Open(Of frmCredits)()
                ' Each menu opens its own instance. Credits opens showing the credits, with its
                ' button offering About.
                Assert.NotSame(about, credits)
                Assert.Equal("Credits", credits.Text)
                Assert.Equal("About", credits.cmdCredits.Text)
                Assert.True(credits.lblCredits8.Visible)
                Assert.False(credits.lblAbout2.Visible)
                main.mnuCommand.PerformClick()
                Assert.NotEmpty(Open(Of frmCommands)().ListBox.Items)
                Assert.True(File.Exists(Path.Combine(Folder, "peltazo commands.html")))
                ' The commands page is a file that was found but cannot be run, so code 5 is let
                ' pass.
                OpenOnDesktop(AddressOf main.mnuCommands.PerformClick, 5)
                Answer("OK")
                ' MenuItem3 raises a message box, which is answered OK.
                main.MenuItem3.PerformClick()
                main.mnuSpeechOpt.PerformClick()
                Assert.Equal("ControlPanelItem: " & Folder & "\sapi.cpl", Lines().Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub Exit_MenuSavesAChangedVolumeAndEnds()
        Run(Sub()
                Dim main As frmPeltazoGUI = Start()
                ' A click 32 pixels in gives volume 40, which changes the volume and sets
                ' updatePrefs.
                Raise(main.VolumeMarker, "MouseDown", ClickAt(32))
                Assert.True(main.updatePrefs)
                main.mnuExit.PerformClick()
                WaitFor(Function() Application.OpenForms.Count = 0, 8000)
                Assert.Contains("formal\GoodBye.wav", Said())
                ' Exit plays the goodbye sound and saves the changed volume.
                Assert.Contains("<Volume>40", ReadFile("peltazo.pref"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Exit_CloseButtonSaysGoodbyeAndLeavesUnchangedPreferences()
        Run(Sub()
                ' A line only an older version wrote; saving the preferences would drop it.
                File.AppendAllText(Path.Combine(Folder, "peltazo.pref"), "<UpdateLibrary>True" & Environment.NewLine)
                Dim main As frmPeltazoGUI = Start()
                main.Close()
                ' Close does not close the form at once. It stays visible while goodbye plays, and
                ' only then do all forms close.
                Assert.True(main.Visible)
                WaitFor(Function() Application.OpenForms.Count = 0, 8000)
                Assert.Contains("formal\GoodBye.wav", Said())
                ' Unchanged preferences are not rewritten, so the old line survives.
                Assert.Contains("<UpdateLibrary>True", ReadFile("peltazo.pref"))
            End Sub)
    End Sub

    <Fact>
    Public Sub OpenForm_GrowsTheFormToItsSizeAndPlace()
        Run(Sub()
                Dim form As New frmCommands With {.StartPosition = FormStartPosition.Manual}
                form.Show()
                ' openForm grows the form, and pumping for 300 ms lets it reach its full size.
                ' Only Top is checked against the given point.
                graphics.openForm(form, New Size(300, 200), New Point(40, 60))
                Pump(300)
                Assert.Equal(300, form.Width)
                Assert.Equal(200, form.Height)
                Assert.Equal(60, form.Top)
            End Sub)
    End Sub

    <Fact>
    Public Sub SoundPlayer_PlaysWavesThroughTheMediaControl()
        Run(Sub()
                Dim wave As String = Path.Combine(Folder, "sounds", "Buttercup", "formal", "Okay.wav")
                Dim missing As String = Path.Combine(Folder, "sounds", "missing.wav")
                ' Call lets a method be invoked on a New expression used as a statement.
                Call New SoundPlayer(wave).PlaySound()
                Call New SoundPlayer("None").PlaySound()
                Call New SoundPlayer(missing).PlaySound()
                ' Only the existing wave is played; "None" and the missing file produce no line.
                Assert.Equal({"MediaFile: " & wave}, Lines())
            End Sub)
    End Sub
End Class
