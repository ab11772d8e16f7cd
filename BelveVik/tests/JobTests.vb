''' <summary>
''' One short test for each job of the program, run through the program's own forms and handlers
''' with the stand-ins beneath, as a user drives them.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Start_LoadsPreferencesLibraryGreetingAndGrammar()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", "Highway"), Song("Bad/Title", "The Band", "Rock"))
                WritePref("<Volume>40")
                Dim main As frmPeltazoGUI = Start()
                ' Both library songs are expected sorted by title, with the slash in "Bad/Title"
                ' kept as it stands.
                Assert.Equal({"Bad/Title", "Road Song"}, main.SongList.Items.Cast(Of String))
                Assert.Equal("2 Songs", main.lblSongCount.Text)
                Assert.Equal({"The Band"}, main.ArtistList.Items.Cast(Of String))
                ' The expected bar position follows from the "<Volume>40" written just above
                ' instead of the default 100.
                Assert.Equal(32, main.VolumeMarker.VolumeBar.Left)
                Assert.Contains("Buttercup\formal\Hello.wav", Said())
                ' Reset deletes grammar.xml before each test, so this checks a file the program
                ' wrote while starting.
                Assert.Contains("<P>Find Road Song</P>", ReadFile("grammar.xml"))
                Assert.Equal("Speech Initialized", main.SpeechController.lblStatus.Text)
                Assert.True(main.notifyExcludedMedia.Visible)
                Assert.Equal(0, main.PlayList.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub Start_TheComputerVoiceSpeaksItsGreeting()
        Run(Sub()
                ' Replaces the sounds file Reset wrote with one that names the Computer voice and
                ' holds only the Hello key.
                File.WriteAllText(Path.Combine(Folder, "sounds.aini"), "Voice: Computer" & vbCrLf & "Hello: 1" & vbCrLf)
                Start()
                Assert.Contains(File.ReadAllLines(Path.Combine(Folder, "hal.aini"))(0), Said())
                Assert.DoesNotContain("MediaFile:", Said())
            End Sub)
    End Sub

    <Fact>
    Public Sub VoiceCommands_PlayAllAndExit()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                Say(main, "play all")
                WaitFor(Function() main.lblStatus.Text = "Playing")
                Assert.Equal("Road Song", main.lblTitle.Text)
                Say(main, "Exit")
                ' Closing every form can take longer than WaitFor's default 5000 ms, so this waits
                ' 8000 ms.
                WaitFor(Function() Application.OpenForms.Count = 0, 8000)
                Assert.Contains("formal\GoodBye.wav", Said())
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteSong_RemovesItFromTheCollection()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock"), Song("Blue", "Miles", "Jazz"))
                Dim main As frmPeltazoGUI = Start()
                main.SongList.SelectedItem = "Blue"
                ' The answer is queued before the click so that the harness timer presses Yes on
                ' the confirmation box; an answer still queued at the end fails the test.
                Answer("Yes")
                main.rmnuDelete.PerformClick()
                Assert.Equal({"Road Song"}, main.SongList.Items.Cast(Of String))
                ' Miles leaves the artist list because no remaining song has that artist.
                Assert.Equal({"The Band"}, main.ArtistList.Items.Cast(Of String))
                Assert.Equal(0, main.MediaPlayer.mediaCollection.getByName("Blue").count)
            End Sub)
    End Sub
End Class
