''' <summary>
''' The rules the jobs rest on: preferences read and written, validString's limits, the grammar's
''' phrases and excluded lists, the sound paths per level, and the speech controller's command types.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub Preferences_ReadBackAsWrittenWithTheVolumeCapped()
        Run(Sub()
                ' Volume 150 is over the limit, while Opacity, the command string and Shuffle are
                ' expected to read back as written.
                WritePref("<Opacity>30", "<Fullscreen>True", "<VisualReco>False", "<AudioReco>False", "<Nickname>False", "<CommandString>Computer", "<Volume>150", "<Shuffle>True", "<frmAddFiles.subFolders>False", "<DebugMenu>True", "<SuppressExcluded>True")
                ' These lines are appended after WritePref so that the file also holds a line the
                ' writer drops and a key nobody reads.
                File.AppendAllText(Path.Combine(Folder, "peltazo.pref"), "<UpdateLibrary>True" & vbCrLf & "<Unknown>1" & vbCrLf)
                Com.loadAIEKONpref()
                Assert.Equal(30, pVariables.getOpacity())
                Assert.Equal("Computer", pVariables.getCommandString())
                ' The volume is capped at 100 when it is read.
                Assert.Equal(100.0, pVariables.get_VolumeLevel())
                Assert.True(pVariables.get_Shuffle())
                Com.updateAIEKONpref()
                ' Writing puts out a fixed set of keys in a fixed order. It includes the capped
                ' volume and an added ft line after the command string, and it omits the
                ' UpdateLibrary and Unknown lines.
                Assert.Equal({"<Opacity>30", "<Fullscreen>True", "<VisualReco>False", "<AudioReco>False", "<Nickname>False", "<CommandString>Computer", "<ft>False", "<Volume>100", "<Shuffle>True", "<frmAddFiles.subFolders>False", "<DebugMenu>True", "<SuppressExcluded>True"}, File.ReadAllLines(Path.Combine(Folder, "peltazo.pref")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Preferences_AMissingFileIsReported()
        Run(Sub()
                ' With no preferences file, loading reports it through a message box, which is
                ' answered OK. Messages are pumped for 100 ms so the box closes, and the test
                ' passes by returning without an exception.
                File.Delete(Path.Combine(Folder, "peltazo.pref"))
                Answer("OK")
                Com.loadAIEKONpref()
                Pump(100)
            End Sub)
    End Sub

    <Fact>
    Public Sub ValidString_TakesOneTo35CharactersWithoutTheReservedOnes()
        ' 35 characters are the most allowed, and 36 fail with "Too long.".
        Assert.True(Com.validString(New String("a"c, 35)))
        Assert.False(Com.validString(New String("a"c, 36)))
        Assert.Equal("Too long.", pVariables.getValidStringErrorMsg())
        Assert.False(Com.validString(""))
        Assert.Equal("Empty.", pVariables.getValidStringErrorMsg())
        ' Each reserved character fails on its own inside otherwise valid text. Only the message
        ' left by the last failure is checked.
        For Each reserved As Char In "!@#$%^&*~_/<>"
            Assert.False(Com.validString("Song " & reserved))
        Next
        Assert.Equal("Invalid Character.", pVariables.getValidStringErrorMsg())
        ' Apostrophes, commas, parentheses and digits are all allowed.
        Assert.True(Com.validString("Don't Stop, Me Now (Live) 2"))
    End Sub

    <Fact>
    Public Sub Grammar_UsesNicknamesAndListsTheExcludedSongsSideBySide()
        Run(Sub()
                ' The paths of bad and noArtist are kept to check the source list against them.
                Dim bad As String = Song("Bad/Title", "The Band", "Rock")
                Dim noArtist As String = Song("Lonely", "", "Rock")
                Library(Song("Road Song", "The Band", "Rock", "Highway"), Song("Quiet", "The Band", "Rock"), bad, noArtist, Song("Loud", "Sharp#Band", "Rock"))
                Using player As New AxWMPLib.AxWindowsMediaPlayer()
                    ' A Subtitle starting with <Yes> gives a nickname that replaces the title in
                    ' the Find phrase. Quiet's bare <Yes> leaves it with no phrase at all, yet
                    ' Quiet is not listed as excluded.
                    player.mediaCollection.getByName("Road Song").Item(0).setItemInfo("Subtitle", "<Yes>Nick Name")
                    player.mediaCollection.getByName("Quiet").Item(0).setItemInfo("Subtitle", "<Yes>")
                    Com.writeGrammar(player, True)
                    Dim grammar As String = ReadFile("grammar.xml")
                    Assert.Contains("<P>Find Nick Name</P>", grammar)
                    Assert.DoesNotContain("Road Song", grammar)
                    Assert.DoesNotContain("Quiet", grammar)
                    Assert.Contains("<P>Artist The Band</P>", grammar)
                    ' The artist with a reserved character is left out of the grammar and its song
                    ' is excluded, as are the slashed title and the song with no artist.
                    Assert.DoesNotContain("Sharp#Band", grammar)
                    Assert.Contains("<P>Album Highway</P>", grammar)
                    Assert.Equal({"Bad/Title", "Lonely", "Loud"}, File.ReadAllLines(Path.Combine(Folder, "excludedMedia.aini")))
                    ' The two files run side by side: line n of the source file holds the path of
                    ' the song on line n of the excluded file.
                    Assert.Equal({bad, noArtist}, File.ReadAllLines(Path.Combine(Folder, "sourceMedia.aini")).Take(2))

                    ' With False, nicknames are ignored and the real title is used.
                    Com.writeGrammar(player, False)
                    Assert.Contains("<P>Find Road Song</P>", ReadFile("grammar.xml"))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Grammar_PutsTheCommandStringBeforeEveryPhraseButTheQuestions()
        Run(Sub()
                WritePref("<CommandString>Computer")
                Com.loadAIEKONpref()
                Library(Song("Road Song", "The Band", "Rock"))
                Using player As New AxWMPLib.AxWindowsMediaPlayer()
                    Com.writeGrammar(player, True)
                End Using
                Dim grammar As String = ReadFile("grammar.xml")
                ' The prefix goes before song, genre and volume phrases alike. The Icon questions
                ' stay bare, and no unprefixed Play phrase remains.
                Assert.Contains("<P>Computer Find Road Song</P>", grammar)
                Assert.Contains("<P>Computer Genre Rock</P>", grammar)
                Assert.Contains("<P>Computer Volume 10</P>", grammar)
                Assert.Contains("<P>Icon, is the sound on?</P>", grammar)
                Assert.DoesNotContain("<P>Play</P>", grammar)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExcludedLists_AreEmptyWhileTheirFilesAreMissing()
        Run(Sub()
                Using player As New AxWMPLib.AxWindowsMediaPlayer()
                    ' writeGrammar writes both list files first, so deleting them afterwards tests
                    ' the missing-file case.
                    Com.writeGrammar(player, True)
                End Using
                File.Delete(Path.Combine(Folder, "excludedMedia.aini"))
                File.Delete(Path.Combine(Folder, "sourceMedia.aini"))
                Assert.Empty(Com.getExcludedArray())
                Assert.Empty(Com.getSourceArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub SoundPreferences_GiveAPathPerLevelUnderTheVoiceReadFirst()
        Run(Sub()
                ' Level 0 gives "None", 1 the voice's formal folder, 2 its Casual folder, and 3 a
                ' fixed Minotro folder with no formal or casual part. The voice line comes first.
                File.WriteAllLines(Path.Combine(Folder, "sounds.aini"), {"Voice: Alex", "Hello: 0", "GoodBye: 1", "SongFound: 2", "SongNotFound: 3"})
                Com.loadAIEKONpref()
                Com.getSoundPreferences()
                Dim sounds As String = Folder & "\sounds\"
                Assert.Equal("None", pVariables.getp_Hello())
                Assert.Equal(sounds & "Alex\formal\GoodBye.wav", pVariables.getp_Goodbye())
                Assert.Equal(sounds & "Alex\Casual\SongFound.wav", pVariables.getp_SongFound())
                Assert.Equal(sounds & "Minotro\SongNotFound.wav", pVariables.getp_SongNotFound())
                ' The level itself is kept alongside the path.
                Assert.Equal(2, pVariables.gets_SongFound())
            End Sub)
    End Sub

    <Fact>
    Public Sub ComputerVoiceLines_AreReadByPosition()
        Run(Sub()
                Com.loadAIEKONpref()
                Com.getComputerVoiceLines()
                Dim lines As String() = File.ReadAllLines(Path.Combine(Folder, "hal.aini"))
                ' Each voice line is taken by its line index in hal.aini: 2, 3, 11 and 13 here.
                Assert.Equal(lines(2), pVariables.get_snf())
                Assert.Equal(lines(3), pVariables.get_sf())
                Assert.Equal(lines(11), pVariables.get_pause())
                Assert.Equal(lines(13), pVariables.get_previous())
            End Sub)
    End Sub

    <Fact>
    Public Sub SpeechController_SplitsKeywordFromPhrase()
        Run(Sub()
                Library(Song("Road Song", "The Band", "Rock", "Highway"))
                Dim main As frmPeltazoGUI = Start()
                ' Each row gives the heard text, the expected type and the expected phrase. The
                ' first word gives the type, with Find meaning Song, while a View phrase is a
                ' Command that keeps its whole text.
                For Each heard As String() In {({"Find Road Song", "Song", "Road Song"}), ({"Artist The Band", "Artist", "The Band"}), ({"Genre Rock", "Genre", "Rock"}), ({"Album Highway", "Album", "Highway"}), ({"View Songs", "Command", "View Songs"})}
                    Say(main, heard(0))
                    Assert.Equal(heard(1), main.SpeechController.getCommandType())
                    Assert.Equal(heard(2), main.SpeechController.getPhrase())
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub SpeechController_DropsTheCommandString()
        Run(Sub()
                WritePref("<CommandString>Computer")
                Library(Song("Road Song", "The Band", "Rock"))
                Dim main As frmPeltazoGUI = Start()
                ' The command string is dropped before the keyword is split off. For a plain
                ' command, the phrase is whatever remains.
                Say(main, "Computer Artist The Band")
                Assert.Equal("Artist", main.SpeechController.getCommandType())
                Assert.Equal("The Band", main.SpeechController.getPhrase())
                Say(main, "Computer Stop")
                Assert.Equal("Stop", main.SpeechController.getPhrase())
            End Sub)
    End Sub
End Class
