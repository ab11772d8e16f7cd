''' <summary>
''' Saves and restores the application's settings as small text files in the startup folder, and
''' builds a speech grammar from the Windows Media Player audio library. The preference routines
''' move values between those files and the shared pVariables class one line at a time, keyed by a
''' tag or a "Key: " head, so the heads written must match the ones checked on load. writeGrammar
''' fills the module-level excluded and source lists as parallel lists and writes them to two .aini
''' files, and the two getters later serve those lists from memory or reload them from the files.
''' appPath is set only by the two peltazo.pref routines, so one of them must run before
''' getSoundPreferences or getComputerVoiceLines. validString is the shared filter that decides
''' which library strings go into the grammar.
''' </summary>
Module Com
    ''' <summary>
    ''' Startup folder path. Only loadAIEKONpref and updateAIEKONpref set it. getSoundPreferences
    ''' and getComputerVoiceLines build their file paths from it, so they reach the startup folder
    ''' only after one of those two has run.
    ''' </summary>
    Private appPath As String
    ''' <summary>
    ''' Names of library items that writeGrammar left out of the grammar. It stays index-aligned
    ''' with sourceArray: entry n here and entry n there describe the same media item, and both
    ''' lists are written to their files in that order.
    ''' </summary>
    Private excludedArray As New ArrayList
    ''' <summary>
    ''' Source URLs that match excludedArray entry for entry. getSourceArray treats a count of zero
    ''' as "not loaded yet".
    ''' </summary>
    Private sourceArray As New ArrayList
    ''' <summary>
    ''' Holds the form most recently passed to setFormFocus. It starts as Nothing, and getFormFocus
    ''' returns it as stored.
    ''' </summary>
    Private formFocus As Form
    Function getFormFocus() As Form
        Return Com.formFocus
    End Function
    Sub setFormFocus(ByVal newForm As Form)
        Com.formFocus = newForm
    End Sub

    ''' <summary>
    ''' Reads peltazo.pref from the startup folder, one "&lt;Tag&gt;value" pair per line, in any
    ''' order. Unknown tags are ignored, and a tag that appears twice keeps its last value. Any
    ''' failure, including a missing file, ends in the message box below and leaves the settings
    ''' already read in place.
    ''' </summary>
    Sub loadAIEKONpref()
        'loads the PELTAZO.pref file and saves the information in the pVariables class
        appPath = Application.StartupPath
        ' Declared before the Try and set to Nothing so the Catch can tell whether the file was
        ' ever opened.
        Dim sr As IO.StreamReader = Nothing

        Try
            'Create a new instance of the StreamReader class and 
            'call it sr.
            sr = New IO.StreamReader(appPath + "\peltazo.pref")
            'keep reading till end of file
            Dim line As String
            Dim title As String

            Do
                'Read the first line of text.
                line = sr.ReadLine
                ' ReadLine returns Nothing only at end of file, so the loop ends here. An empty
                ' line comes back as "" and goes on to the tag checks.
                If (line Is Nothing) Then
                    Exit Do
                End If

                ' The head runs up to and including the first ">". For "<Opacity>80", IndexOf
                ' gives 8, so title is "<Opacity>" and the value passed on is "80". A line with no
                ' ">" gives IndexOf -1 and a title of "". That title matches no tag, so the line
                ' is skipped.
                title = line.Substring(0, line.IndexOf(">") + 1)
                If title = "<Opacity>" Then
                    pVariables.setOpacity(line.Substring(line.IndexOf(">") + 1))
                ElseIf title = "<Fullscreen>" Then
                    pVariables.setFullscreen(line.Substring(line.IndexOf(">") + 1))
                ElseIf title = "<VisualReco>" Then
                    pVariables.setVisualReco(line.Substring(line.IndexOf(">") + 1))
                ElseIf title = "<AudioReco>" Then
                    pVariables.setAudioReco(line.Substring(line.IndexOf(">") + 1))
                ElseIf title = "<Nickname>" Then
                    pVariables.setNickname(line.Substring(line.IndexOf(">") + 1))
                ElseIf title = "<CommandString>" Then
                    pVariables.setCommandString(line.Substring(line.IndexOf(">") + 1))
                ElseIf title = "<UpdateLibrary>" Then
                Else
                    If title = "<ft>" Then
                        pVariables.setFirstTime(line.Substring(line.IndexOf(">") + 1))
                    ElseIf title = "<Volume>" Then
                        ' The value text is compared with 100 as a number through late conversion.
                        ' "<Volume>150" stores 100, and "<Volume>70" passes "70" on. Text that is
                        ' not numeric throws here, which ends the loop and leaves every later line
                        ' in the file unread.
                        If line.Substring(line.IndexOf(">") + 1) > 100 Then
                            pVariables.set_VolumeLevel(100)
                        Else
                            pVariables.set_VolumeLevel(line.Substring(line.IndexOf(">") + 1))
                        End If
                    ElseIf title = "<Shuffle>" Then
                        pVariables.set_Shuffle(line.Substring(line.IndexOf(">") + 1))
                    ElseIf title = "<frmAddFiles.subFolders>" Then
                        pVariables.set_IncludeSubfolders(line.Substring(line.IndexOf(">") + 1))
                    ElseIf title = "<DebugMenu>" Then
                        pVariables.set_debugmenu(line.Substring(line.IndexOf(">") + 1))
                    ElseIf title = "<SuppressExcluded>" Then
                        pVariables.setpSuppressExcludedNotification(line.Substring(line.IndexOf(">") + 1))
                    End If
                End If
            Loop Until line Is Nothing
            ' Reached only when every line was handled without an exception.
            sr.Close()
        Catch E As Exception
            ' A line that fails mid-file leaves the file open; it is closed here.
            If Not sr Is Nothing Then sr.Close()
            ' Let the user know what went wrong.
            MsgBox("The file could not be read: " & vbCrLf & E.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites peltazo.pref with one line per setting. Each tag must be spelled exactly as
    ''' loadAIEKONpref expects, because a mismatched tag is skipped silently on the next load. No
    ''' value may contain a line break, since each setting is read back as a single line.
    ''' </summary>
    Sub updateAIEKONpref()
        'saves the information to PELTAZO.pref file from the pVariables class
        appPath = Application.StartupPath
        Try
            ' Opening by path creates the file or truncates an existing one, so any setting not
            ' written below is gone from the file after this call.
            Dim sl As IO.StreamWriter = New IO.StreamWriter(appPath + "\peltazo.pref")
            ' Each value follows its tag directly, with no separator, to match the way
            ' loadAIEKONpref splits at the first ">". A value that itself contains ">" still reads
            ' back whole, because only the first ">" is used to split.
            sl.WriteLine("<Opacity>" & pVariables.getOpacity)
            sl.WriteLine("<Fullscreen>" & pVariables.getFullscreen)
            sl.WriteLine("<VisualReco>" & pVariables.getVisualReco)
            sl.WriteLine("<AudioReco>" & pVariables.getAudioReco)
            sl.WriteLine("<Nickname>" & pVariables.getNickname)
            sl.WriteLine("<CommandString>" & pVariables.getCommandString)
            sl.WriteLine("<ft>" & pVariables.getFirstTime)
            ' The volume is written as held. loadAIEKONpref caps anything above 100 when it reads
            ' the value back.
            sl.WriteLine("<Volume>" & pVariables.get_VolumeLevel)
            sl.WriteLine("<Shuffle>" & pVariables.get_Shuffle)
            sl.WriteLine("<frmAddFiles.subFolders>" & pVariables.get_IncludeSubfolders)
            sl.WriteLine("<DebugMenu>" & pVariables.get_debugmenu)
            sl.WriteLine("<SuppressExcluded>" & pVariables.getpSuppressExcludedNotification)
            ' Close flushes the writer's buffer, so the file has its full contents only after this
            ' line runs.
            sl.Close()
        Catch E As Exception
            ' Let the user know what went wrong.
            MsgBox("The file could not be read: " & vbCrLf & E.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds grammar.xml, excludedMedia.aini and sourceMedia.aini from the player's audio items
    ''' while a frmUpdateLib window is shown. An item adds one Find phrase when its spoken name,
    ''' artist and genre all pass validString; otherwise it goes into the two exclusion lists.
    ''' Artist, Genre and Album phrases from the library follow, then a fixed set of command
    ''' phrases. An exception stops the writing and shows a message, and the progress window still
    ''' closes.
    ''' </summary>
    Sub writeGrammar(ByVal mediaplayer As AxWMPLib.AxWindowsMediaPlayer, ByVal useNick As Boolean)

        ' Read once and put in front of every phrase except the three that begin with "Icon,".
        Dim commandString As String = pVariables.getCommandString
        Dim i As Integer
        ' A non-empty prefix gets a trailing space so the words stay apart. A prefix "Computer"
        ' gives "Computer Play"; an empty prefix gives just "Play".
        If commandString <> "" Then
            commandString = commandString + " "
        End If

        ' Both lists are replaced rather than cleared, so results from an earlier run never mix
        ' with this one. While they are non-empty, getExcludedArray and getSourceArray return
        ' these new lists without reading the files.
        excludedArray = New ArrayList
        sourceArray = New ArrayList
        Dim frmUpdate As New frmUpdateLib
        ' Show, Refresh and DoEvents let the progress window paint before the long loop below
        ' holds the UI thread.
        frmUpdate.Show()
        frmUpdate.Refresh()
        Application.DoEvents()
        ' Declared outside the Try and reused for all three files, so the Catch closes whichever
        ' file was open when the error came.
        Dim sr As IO.StreamWriter = Nothing

        Try
            ' The file is recreated on each run. The lines written next open a top-level rule that
            ' refers to ListItemsRule, then open that rule's list. Every phrase after that is one
            ' <P> entry in the list, which is closed near the end.
            sr = New IO.StreamWriter(Application.StartupPath & "\grammar.xml")
            sr.WriteLine("<GRAMMAR>")
            sr.WriteLine() 'Header
            sr.WriteLine("<RULE NAME=""TopLevelRule"" TOPLEVEL=""ACTIVE"">")
            sr.WriteLine("<P>")
            sr.WriteLine("<RULEREF NAME=""ListItemsRule""/>")
            sr.WriteLine("</P>")
            sr.WriteLine("</RULE>")
            sr.WriteLine("<RULE NAME=""ListItemsRule"">")
            sr.WriteLine("<L>")

            'Now enumerate all of the files and their properties

            Dim albums As WMPLib.IWMPStringCollection
            Dim artists As WMPLib.IWMPStringCollection
            Dim genres As WMPLib.IWMPStringCollection
            Dim itemCount As Integer
            ' Makes all audio items in the library the player's current playlist, replacing
            ' whatever playlist was loaded before. The loops below walk this playlist by index
            ' from 0 to count - 1, so an empty library writes no Find phrases.
            mediaplayer.currentPlaylist = mediaplayer.mediaCollection.getByAttribute("MediaType", "audio")

            ' With nicknames on, an item whose Subtitle begins with the five characters "<Yes>" is
            ' spoken by the text after that prefix. Every other item falls back to its Title.
            If UseNick = True Then
                For itemCount = 0 To mediaplayer.currentPlaylist.count - 1
                    ' A Subtitle of "<Yes>Blue" gives the nickname "Blue" through Substring(5) and
                    ' the phrase "Find Blue". A Subtitle of exactly "<Yes>" leaves an empty
                    ' nickname, and that item is neither written nor added to the exclusion lists.
                    If MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Subtitle").StartsWith("<Yes>") = True Then
                        'don't write it to grammar if the nickname is ""
                        If MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Subtitle").Substring(5).length = 0 Then
                        Else
                            'Filter out invalid characters (only name, artist, and genre)
                            If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("SubTitle").Substring(5)) = True Then
                                ' Artist and genre decide only whether the item is included; they
                                ' never appear in the Find phrase.
                                If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Artist")) = True Then
                                    If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Genre")) = True Then
                                        sr.WriteLine("<P>" & commandString & "Find " & MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Subtitle").Substring(5) & "</P>")

                                    Else
                                        ' A failure records the item's Name, not the nickname or
                                        ' Title that was tested, along with its source URL. Adding
                                        ' to both lists together keeps them paired by index.
                                        Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                                        Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                                    End If
                                Else
                                    Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                                    Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                                End If
                            Else
                                Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                                Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                            End If

                        End If
                    Else
                        'Filter out invalid characters (only name, artist, and genre)
                        If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Title")) = True Then
                            If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Artist")) = True Then
                                If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Genre")) = True Then
                                    ' With an empty prefix and the Title "Yesterday", the line
                                    ' written is "<P>Find Yesterday</P>". A Title of 36 characters
                                    ' fails validString as too long, and the item is excluded
                                    ' instead.
                                    sr.WriteLine("<P>" & commandString & "Find " & MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Title") & "</P>")
                                Else
                                    Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                                    Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                                End If
                            Else
                                Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                                Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                            End If
                        Else
                            Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                            Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                        End If
                    End If
                Next
            Else
                ' Without nicknames every item is judged by Title, Artist and Genre, the same
                ' checks as the fallback branch above.
                For itemCount = 0 To mediaplayer.currentPlaylist.count - 1
                    'Filter out invalid characters (only name, artist, and genre)
                    If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Title")) = True Then
                        If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Artist")) = True Then
                            If Com.validString(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Genre")) = True Then
                                sr.WriteLine("<P>" & commandString & "Find " & MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Title") & "</P>")
                            Else
                                Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                                Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                            End If
                        Else
                            Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                            Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                        End If
                    Else
                        Com.excludedArray.Add(MediaPlayer.currentPlaylist.item(itemCount).getItemInfo("Name"))
                        Com.sourceArray.Add(MediaPlayer.currentPlaylist.item(itemCount).sourceURL)
                    End If
                Next
            End If
            'Now write the Artist, Genre and Album information

            artists = mediaplayer.mediaCollection.getAttributeStringCollection("Artist", "Audio")
            ' Each attribute string in these collections becomes its own phrase, such as "Artist
            ' X". Strings that fail validString are skipped without a trace; unlike failing songs,
            ' they are not recorded in the exclusion lists.
            genres = mediaplayer.mediaCollection.getAttributeStringCollection("Genre", "Audio")
            albums = mediaplayer.mediaCollection.getAttributeStringCollection("Album", "Audio")

            For i = 0 To artists.count - 1
                If Com.validString(artists.Item(i)) = True Then
                    sr.WriteLine("<P>" & commandString & "Artist " & artists.Item(i) & "</P>")
                End If
            Next
            For i = 0 To genres.count - 1
                If Com.validString(genres.Item(i)) = True Then
                    sr.WriteLine("<P>" & commandString & "Genre " & genres.Item(i) & "</P>")
                End If
            Next
            For i = 0 To albums.count - 1
                If Com.validString(albums.Item(i)) = True Then
                    sr.WriteLine("<P>" & commandString & "Album " & albums.Item(i) & "</P>")
                End If
            Next

            ' The fixed commands share the list with the library phrases, so when commandString is
            ' set each command carries the prefix too, as in "Computer Stop".
            sr.WriteLine("<P>" & commandString & "Play</P>")
            sr.WriteLine("<P>" & commandString & "Stop</P>")
            sr.WriteLine("<P>" & commandString & "Pause</P>")
            sr.WriteLine("<P>" & commandString & "Next</P>")
            sr.WriteLine("<P>" & commandString & "Sound Off</P>")
            sr.WriteLine("<P>" & commandString & "Sound On</P>")
            sr.WriteLine("<P>" & commandString & "Previous</P>")
            sr.WriteLine("<P>" & commandString & "Play CD</P>")
            sr.WriteLine("<P>" & commandString & "Play DVD</P>")
            sr.WriteLine("<P>" & commandString & "Exit</P>")
            sr.WriteLine("<P>" & commandString & "Close</P>")
            sr.WriteLine("<P>" & commandString & "View Commands</P>")
            sr.WriteLine("<P>" & commandString & "View Albums</P>")
            sr.WriteLine("<P>" & commandString & "View Artists</P>")
            sr.WriteLine("<P>" & commandString & "View Genres</P>")
            sr.WriteLine("<P>" & commandString & "View Songs</P>")
            sr.WriteLine("<P>" & commandString & "View Media</P>")
            sr.WriteLine("<P>" & commandString & "View Library</P>")
            sr.WriteLine("<P>" & commandString & "View Video</P>")
            sr.WriteLine("<P>" & commandString & "View Visualizations</P>")
            sr.WriteLine("<P>" & commandString & "View Excluded Media</P>")
            sr.WriteLine("<P>" & commandString & "View Grammar</P>")
            sr.WriteLine("<P>" & commandString & "Play All</P>")
            sr.WriteLine("<P>" & commandString & "Shuffle On</P>")
            sr.WriteLine("<P>" & commandString & "Shuffle Off</P>")
            sr.WriteLine("<P>" & commandString & "Full Screen</P>")
            sr.WriteLine("<P>" & commandString & "Minimize</P>")
            sr.WriteLine("<P>" & commandString & "Restore</P>")
            ' Volume phrases exist only in steps of ten from 10 to 100, so no other number is in
            ' the grammar.
            sr.WriteLine("<P>" & commandString & "Volume 10</P>")
            sr.WriteLine("<P>" & commandString & "Volume 20</P>")
            sr.WriteLine("<P>" & commandString & "Volume 30</P>")
            sr.WriteLine("<P>" & commandString & "Volume 40</P>")
            sr.WriteLine("<P>" & commandString & "Volume 50</P>")
            sr.WriteLine("<P>" & commandString & "Volume 60</P>")
            sr.WriteLine("<P>" & commandString & "Volume 70</P>")
            sr.WriteLine("<P>" & commandString & "Volume 80</P>")
            sr.WriteLine("<P>" & commandString & "Volume 90</P>")
            sr.WriteLine("<P>" & commandString & "Volume 100</P>")
            ' These three lines ignore commandString and begin with "Icon," whatever the prefix
            ' is.
            sr.WriteLine("<P>Icon, is the sound on?</P>")
            sr.WriteLine("<P>Icon, what's playing?</P>")
            sr.WriteLine("<P>Icon, what's your status?</P>")
            
            ' The closing tags mirror the opening ones in reverse: the list, then ListItemsRule,
            ' then the grammar root. Close flushes the grammar before the exclusion files are
            ' opened.
            sr.WriteLine("</L>")
            sr.WriteLine("</RULE>")
            sr.WriteLine("</GRAMMAR>")
            sr.Close()

            'Write Excluded Media and Source URL's to data files here....

            sr = New IO.StreamWriter(Application.StartupPath + "\excludedMedia.aini")

            Dim countExcluded As Integer
            ' excludedMedia.aini gets one name per line in the order the items were excluded, and
            ' getExcludedArray reads the lines back in that order.
            For countExcluded = 0 To excludedArray.Count - 1
                sr.WriteLine(excludedArray.Item(countExcluded))
            Next
            sr.Close()

            ' sourceMedia.aini is written in the same order, so line n of both files describes the
            ' same item. If an error comes before this point, the .aini files from the previous
            ' run stay on disk, while the in-memory lists already hold this run's partial results.
            sr = New IO.StreamWriter(Application.StartupPath + "\sourceMedia.aini")
            Dim countSource As Integer
            For countSource = 0 To sourceArray.Count - 1
                sr.WriteLine(sourceArray.Item(countSource))
            Next
            sr.Close()


        Catch E As Exception
            ' The file being written when the error came is closed, so it is not left locked.
            If Not sr Is Nothing Then sr.Close()

            ' Let the user know what went wrong.
            MsgBox("Grammar could not be written!" & vbCrLf & E.Message, MsgBoxStyle.Exclamation)

        End Try


        ' Reached after success and after a caught error alike, so the progress window is closed
        ' in both cases.
        frmUpdate.Close()

    End Sub


    ''' <summary>
    ''' Returns the in-memory list when it has entries, otherwise loads it from excludedmedia.aini;
    ''' a file that cannot be read gives an empty list.
    ''' Windows file names ignore case, so this is the same file that writeGrammar writes as
    ''' excludedMedia.aini.
    ''' </summary>
    Function getExcludedArray() As ArrayList
        'Returns the list of files that did not meet certain criteria for speech recgnition
        GoTo ReadList
' The GoTo above skips this reset on entry. Any error after the On Error line, such as a missing
' file, jumps here. It replaces the list with an empty one, which drops any lines read before the
' error, and returns it.
ReadFailed:
        excludedArray = New ArrayList
        Return excludedArray
ReadList:
        On Error GoTo ReadFailed
        ' A count of zero is the only sign that the list is not loaded, so an empty file is opened
        ' and read again on every call.
        If excludedArray.Count = 0 Then

            'if there is nothing in the Array, then its time to populate it.

            Dim currentLine As String
            Dim streamReader As IO.StreamReader = New IO.StreamReader(Application.StartupPath + "\excludedmedia.aini")

            Do
                currentLine = streamReader.ReadLine()
                If (currentLine Is Nothing) Then
                    Exit Do
                End If
                ' Each line, an empty one included, becomes one entry, so positions match
                ' sourceMedia.aini line for line.
                excludedArray.Add(currentLine)
            Loop Until currentLine Is Nothing
            streamReader.Close()
        End If
        Return excludedArray
    End Function

    ''' <summary>
    ''' Works like getExcludedArray, but for sourceMedia.aini: it returns the in-memory list when
    ''' that list is non-empty, otherwise it reads one URL per line, and any error leaves an empty
    ''' list. Callers pair entry n with entry n of getExcludedArray. Each list is loaded on its own,
    ''' so the pairing holds only while both lists come from the same writeGrammar run.
    ''' </summary>
    Function getSourceArray() As ArrayList
        'Returns the src of the media corresponding to the list given from getExcludedArray()
        GoTo ReadList
ReadFailed:
        sourceArray = New ArrayList
        Return sourceArray
ReadList:
        On Error GoTo ReadFailed
        ' With an empty list the file is read again, so a sourceMedia.aini with no lines is
        ' reopened on each call.
        If sourceArray.Count = 0 Then

            'if there is nothing in the Array, then its time to populate it.

            Dim currentLine As String
            Dim streamReader As IO.StreamReader = New IO.StreamReader(Application.StartupPath + "\sourceMedia.aini")

            Do
                currentLine = streamReader.ReadLine()
                If (currentLine Is Nothing) Then
                    Exit Do
                End If
                sourceArray.Add(currentLine)
            Loop Until currentLine Is Nothing
            streamReader.Close()
        End If
        Return sourceArray
    End Function
    ''' <summary>
    ''' Returns True for a string of 1 to 35 characters that contains none of the characters in
    ''' invalidChars. On False it stores a reason through setValidStringErrorMsg; a True result
    ''' leaves the previous reason in place. "AC/DC" fails with "Invalid Character." because of the
    ''' '/', "" fails with "Empty.", and "Abbey Road" passes.
    ''' </summary>
    Function validString(ByVal value As String) As Boolean
        'checks the string for invalid characters
        Dim invalidChars As String = "!@#$%^&*~_/<>"

        ' Len treats Nothing as length 0, so a missing string reaches the "Empty." branch below
        ' instead of throwing.
        If Len(value) > 35 Then
            validString = False
            pVariables.setValidStringErrorMsg("Too long.")
        Else
            If Len(value) = 0 Then
                pVariables.setValidStringErrorMsg("Empty.")
                validString = False
            Else
                Dim enumerator As CharEnumerator = value.GetEnumerator
                Dim valid As Boolean = True
                ' valid is never changed, so the loop runs while MoveNext returns True. It stops
                ' at the end of the string or at the first listed character.
                While enumerator.MoveNext = valid
                    If invalidChars.IndexOf(enumerator.Current) > -1 Then
                        'portion is invalid
                        validString = False
                        pVariables.setValidStringErrorMsg("Invalid Character.")
                        Exit While
                    End If
                    ' Set after each accepted character. The string has at least one character at
                    ' this point, so a scan that finds no listed character ends with True.
                    validString = True
                End While
            End If
        End If

    End Function

    ''' <summary>
    ''' Writes sounds.aini as "Key: value" lines, and the keys must match the heads checked in
    ''' getSoundPreferences. Levels are read back there as 0 none, 1 formal, 2 casual and 3 the
    ''' Minotro set.
    ''' </summary>
    Sub writeSoundPreferences(ByVal hello As Integer, ByVal goodbye As Integer, ByVal sf As Integer, ByVal snf As Integer, ByVal ok As Integer, ByVal err As Integer, ByVal settings As Integer, ByVal spe As Integer, ByVal spd As Integer, ByVal play As Integer, ByVal stopped As Integer, ByVal nxt As Integer, ByVal prev As Integer, ByVal pause As Integer, ByVal voice As String)
        'Writes the preferences for the computer sounds to file

        Dim streamWriter As New IO.StreamWriter(Application.StartupPath & "\sounds.aini")

            ' Voice is written first because getSoundPreferences builds the formal and casual
            ' paths from the voice already stored. A sound line read before the Voice line would
            ' use the previous voice. No Try surrounds these writes, so a failure to open or write
            ' the file is raised to the caller.
            streamWriter.WriteLine("Voice: " & voice)
            streamWriter.WriteLine("Hello: " & hello)
            streamWriter.WriteLine("GoodBye: " & goodbye)
            streamWriter.WriteLine("SongFound: " & sf)
            streamWriter.WriteLine("SongNotFound: " & snf)
            streamWriter.WriteLine("Okay: " & ok)
            streamWriter.WriteLine("Error: " & err)
            streamWriter.WriteLine("SettingsChanged: " & settings)
            streamWriter.WriteLine("SpeechEna: " & spe)
            streamWriter.WriteLine("SpeechDis: " & spd)
            streamWriter.WriteLine("Playing: " & play)
            streamWriter.WriteLine("Stopped: " & stopped)
            streamWriter.WriteLine("Next: " & nxt)
            streamWriter.WriteLine("Previous: " & prev)
            streamWriter.WriteLine("Paused: " & pause)

            ' Close flushes the buffered lines, so the file has all fifteen entries only after
            ' this call.
            streamWriter.Close()
    End Sub
    ''' <summary>
    ''' Reads sounds.aini from appPath, which loadAIEKONpref or updateAIEKONpref must have set. For
    ''' each known head it stores both the level number and the matching .wav path in pVariables.
    ''' Lines are handled in file order, and unknown heads are skipped. There is no Try, so a
    ''' missing file or a value that cannot convert to Integer raises an exception to the caller.
    ''' </summary>
    Sub getSoundPreferences()
        'Reads the preferences for the computer sounds from file

        Dim streamReader As IO.StreamReader = New IO.StreamReader(appPath + "\sounds.aini")
        Dim currentLine As String
        Dim head As String
        Dim intValue As Integer
        Dim soundDirectory As String
        Dim voice As String

        ' With voice folder V and level 1, the Hello path is
        ' "<startup>\sounds\V\formal\Hello.wav". Level 3 ignores the voice and uses the Minotro
        ' folder, and level 0 stores the text "None" instead of a path.
        soundDirectory = Application.StartupPath + "\sounds\"

        Do
            currentLine = streamReader.ReadLine()
            ' The reader is closed here, on reaching end of file, before the loop exits.
            If (currentLine Is Nothing) Then
                streamReader.Close()
                Exit Do

            End If
            ' The head runs through the first colon plus one more character. For "Hello: 2",
            ' IndexOf gives 5, so head is the seven characters "Hello: ". "Hello:2" gives
            ' "Hello:2", which matches no head and is skipped. A line that ends right at the colon
            ' is too short for this Substring and throws.
            head = currentLine.Substring(0, currentLine.IndexOf(":") + 2)

            If head = "Hello: " Then
                ' The text after ": " converts to Integer for the level. A value outside 0 to 3 is
                ' still stored by sets_Hello but matches no Case, so the Hello path keeps whatever
                ' it held before. Every head below follows the same pattern.
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Hello(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Hello(soundDirectory + "Minotro\Hello.wav")
                    Case 1
                        'Formal
                        pVariables.setp_Hello(soundDirectory + pVariables.get_Voice() + "\formal\Hello.wav")
                    Case 2
                        'casual
                        pVariables.setp_Hello(soundDirectory + pVariables.get_Voice() + "\Casual\Hello.wav")
                    Case 0
                        'none
                        pVariables.setp_Hello("None")
                End Select
            ElseIf head = "GoodBye: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Goodbye(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Goodbye(soundDirectory + "Minotro\GoodBye.wav")
                    Case 1
                        'formal
                        pVariables.setp_Goodbye(soundDirectory + pVariables.get_Voice() + "\formal\GoodBye.wav")
                    Case 2
                        'casual
                        pVariables.setp_Goodbye(soundDirectory + pVariables.get_Voice() + "\Casual\GoodBye.wav")
                    Case 0
                        'none
                        pVariables.setp_Goodbye("None")
                End Select
            ElseIf head = "SongFound: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_SongFound(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_SongFound(soundDirectory + "Minotro\SongFound.wav")
                    Case 1
                        'formal
                        pVariables.setp_SongFound(soundDirectory + pVariables.get_Voice() + "\formal\SongFound.wav")
                    Case 2
                        'casual
                        pVariables.setp_SongFound(soundDirectory + pVariables.get_Voice() + "\Casual\SongFound.wav")
                    Case 0
                        'none
                        pVariables.setp_SongFound("None")
                End Select
            ElseIf head = "SongNotFound: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_SongNotFound(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_SongNotFound(soundDirectory + "Minotro\SongNotFound.wav")
                    Case 1
                        'formal
                        pVariables.setp_SongNotFound(soundDirectory + pVariables.get_Voice() + "\formal\SongNotFound.wav")
                    Case 2
                        'casual
                        pVariables.setp_SongNotFound(soundDirectory + pVariables.get_Voice() + "\Casual\SongNotFound.wav")
                    Case 0
                        'none
                        pVariables.setp_SongNotFound("None")
                End Select
            ElseIf head = "Error: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Error(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Error(soundDirectory + "Minotro\Error.wav")
                    Case 1
                        'formal
                        pVariables.setp_Error(soundDirectory + pVariables.get_Voice() + "\formal\Error.wav")
                    Case 2
                        'casual
                        pVariables.setp_Error(soundDirectory + pVariables.get_Voice() + "\Casual\Error.wav")
                    Case 0
                        'none
                        pVariables.setp_Error("None")
                End Select
            ElseIf head = "Okay: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Okay(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Okay(soundDirectory + "Minotro\Okay.wav")
                    Case 1
                        'formal
                        pVariables.setp_Okay(soundDirectory + pVariables.get_Voice() + "\formal\Okay.wav")
                    Case 2
                        'casual
                        pVariables.setp_Okay(soundDirectory + pVariables.get_Voice() + "\Casual\Okay.wav")
                    Case 0
                        'none
                        pVariables.setp_Okay("None")
                End Select
            ElseIf head = "SettingsChanged: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_SettingsChanged(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_SettingsChanged(soundDirectory + "Minotro\SettingsChanged.wav")
                    Case 1
                        'formal
                        pVariables.setp_SettingsChanged(soundDirectory + pVariables.get_Voice() + "\formal\SettingsChanged.wav")
                    Case 2
                        'casual
                        pVariables.setp_SettingsChanged(soundDirectory + pVariables.get_Voice() + "\Casual\SettingsChanged.wav")
                    Case 0
                        'none
                        pVariables.setp_SettingsChanged("None")
                End Select
            ElseIf head = "SpeechEna: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_SpeechEna(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_SpeechEna(soundDirectory + "Minotro\SpeechEna.wav")
                    Case 1
                        'formal
                        pVariables.setp_SpeechEna(soundDirectory + pVariables.get_Voice() + "\formal\SpeechEna.wav")
                    Case 2
                        'casual
                        pVariables.setp_SpeechEna(soundDirectory + pVariables.get_Voice() + "\Casual\SpeechEna.wav")
                    Case 0
                        'none
                        pVariables.setp_SpeechEna("None")
                End Select
            ElseIf head = "SpeechDis: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_SpeechDis(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_SpeechDis(soundDirectory + "Minotro\SpeechDis.wav")
                    Case 1
                        'formal
                        pVariables.setp_SpeechDis(soundDirectory + pVariables.get_Voice() + "\formal\SpeechDis.wav")
                    Case 2
                        'casual
                        pVariables.setp_SpeechDis(soundDirectory + pVariables.get_Voice() + "\Casual\SpeechDis.wav")
                    Case 0
                        'none
                        pVariables.setp_SpeechDis("None")
                End Select
            ElseIf head = "Playing: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Playing(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Playing(soundDirectory + "Minotro\Playing.wav")
                    Case 1
                        'formal
                        pVariables.setp_Playing(soundDirectory + pVariables.get_Voice() + "\formal\Playing.wav")
                    Case 2
                        'casual
                        pVariables.setp_Playing(soundDirectory + pVariables.get_Voice() + "\Casual\Playing.wav")
                    Case 0
                        'none
                        pVariables.setp_Playing("None")
                End Select
            ElseIf head = "Stopped: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Stopped(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Stopped(soundDirectory + "Minotro\Stopped.wav")
                    Case 1
                        'formal
                        pVariables.setp_Stopped(soundDirectory + pVariables.get_Voice() + "\formal\Stopped.wav")
                    Case 2
                        'casual
                        pVariables.setp_Stopped(soundDirectory + pVariables.get_Voice() + "\Casual\Stopped.wav")
                    Case 0
                        'none
                        pVariables.setp_Stopped("None")
                End Select
            ElseIf head = "Next: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Next(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Next(soundDirectory + "Minotro\Next.wav")
                    Case 1
                        'formal
                        pVariables.setp_Next(soundDirectory + pVariables.get_Voice() + "\formal\Next.wav")
                    Case 2
                        'casual
                        pVariables.setp_Next(soundDirectory + pVariables.get_Voice() + "\Casual\Next.wav")
                    Case 0
                        'none
                        pVariables.setp_Next("None")
                End Select
            ElseIf head = "Previous: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Previous(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Previous(soundDirectory + "Minotro\Previous.wav")
                    Case 1
                        'formal
                        pVariables.setp_Previous(soundDirectory + pVariables.get_Voice() + "\formal\Previous.wav")
                    Case 2
                        'casual
                        pVariables.setp_Previous(soundDirectory + pVariables.get_Voice() + "\Casual\Previous.wav")
                    Case 0
                        'none
                        pVariables.setp_Previous("None")
                End Select
            ElseIf head = "Paused: " Then
                intValue = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.sets_Paused(intValue)
                Select Case intValue
                    Case 3
                        pVariables.setp_Paused(soundDirectory + "Minotro\Paused.wav")
                    Case 1
                        'formal
                        pVariables.setp_Paused(soundDirectory + pVariables.get_Voice() + "\formal\Paused.wav")
                    Case 2
                        'casual
                        pVariables.setp_Paused(soundDirectory + pVariables.get_Voice() + "\Casual\Paused.wav")
                    Case 0
                        'none
                        pVariables.setp_Paused("None")
                End Select
            ElseIf head = "Voice: " Then
                ' The voice name is the rest of the line. Only sound lines read after this one
                ' build their paths with it; paths already built keep the voice they were built
                ' with.
                voice = currentLine.Substring(currentLine.IndexOf(":") + 2)
                pVariables.set_Voice(voice)
            End If

        Loop Until currentLine Is Nothing

    End Sub
    Sub getComputerVoiceLines()
        'Reads the preferences for the computer speech and caption responses

        Dim streamReader As IO.StreamReader = New IO.StreamReader(appPath + "\hal.aini")
        Dim currentLine As String
        Dim index As Integer = 0
        Do
            currentLine = streamReader.ReadLine()
            If (currentLine Is Nothing) Then
                streamReader.Close()
                Exit Do
            End If
            ' Order matters here. Index 2 is the song-not-found line and index 3 the song-found
            ' line, the reverse of their order in sounds.aini. Play, stop and pause also come
            ' before next and previous, while sounds.aini puts Paused last.
            Select Case index
                Case 0
                    pVariables.set_Hello(currentLine)
                Case 1
                    pVariables.set_Goodbye(currentLine)
                Case 2
                    pVariables.set_snf(currentLine)
                Case 3
                    pVariables.set_sf(currentLine)
                Case 4
                    pVariables.set_okay(currentLine)
                Case 5
                    pVariables.set_error(currentLine)
                Case 6
                    pVariables.set_SettingsChanged(currentLine)
                Case 7
                    pVariables.set_speechena(currentLine)
                Case 8
                    pVariables.set_speechdis(currentLine)
                Case 9
                    pVariables.set_play(currentLine)
                Case 10
                    pVariables.set_stop(currentLine)
                Case 11
                    pVariables.set_pause(currentLine)
                Case 12
                    pVariables.set_next(currentLine)
                Case 13
                    pVariables.set_previous(currentLine)
            End Select
            ' index counts every line read, so an empty line still takes its slot and later lines
            ' keep their positions.
            index += 1

        Loop Until currentLine Is Nothing

    End Sub
End Module
