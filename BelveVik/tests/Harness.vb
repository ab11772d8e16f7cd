Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs the program as its user does, for the tests. Each test body runs on a UI thread of its own
''' after the program's files beside the runner (its startup folder) and the shared media library
''' are reset. Lines handed to Say reach the program's standard input, which is its microphone;
''' standard output, where the program speaks, is captured. Message boxes are answered as told, and
''' any other message box or unhandled error fails the test.
''' </summary>
Module Harness
    Private ReadOnly typed As New BlockingCollection(Of String)
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly failures As New List(Of Exception)
    Private output As StringWriter
    Private music As String

    Public ReadOnly Folder As String = Application.StartupPath

    ''' <summary>The program's standard input: what Say hands it, one line at a time.</summary>
    Private Class Microphone
        Inherits TextReader

        Public Overrides Function ReadLine() As String
            Return typed.Take()
        End Function
    End Class

    Sub New()
        Console.SetIn(New Microphone())
        AddHandler Application.ThreadException, Sub(s, e) failures.Add(e.Exception)
    End Sub

    ''' <summary>Runs body on a new UI thread with fresh files, and rethrows what failed there.</summary>
    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Dim console0 As TextWriter = Console.Out
                                 Try
                                     Reset()
                                     ' Under Mono a thread's timers fire only once it has a message queue.
                                     Application.DoEvents()
                                     Dim answerer As New System.Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler answerer.Tick, AddressOf AnswerMessageBox
                                     answerer.Start()
                                     body()
                                     Pump(50)
                                     answerer.Dispose()
                                     If failures.Count > 0 Then Throw failures(0)
                                     If answers.Count > 0 Then Throw New Exception("A message box that was answered did not show.")
                                 Catch ex As Exception
                                     failure = ex
                                 Finally
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         f.Dispose()
                                     Next
                                     Console.SetOut(console0)
                                 End Try
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not ui.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("The test's UI thread did not finish.")
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Preferences as a user who has been through the first-time wizard leaves them, the shipped
    ''' sounds, no grammar or excluded lists yet, and an empty media library and playlist collection.
    ''' </summary>
    Private Sub Reset()
        failures.Clear()
        answers.Clear()
        output = New StringWriter()
        Console.SetOut(output)
        WritePref()
        File.WriteAllText(Path.Combine(Folder, "sounds.aini"), "Voice: Buttercup" & vbCrLf & String.Join(vbCrLf, SoundKeys.Select(Function(k) k & ": 1")) & vbCrLf)
        For Each name As String In {"grammar.xml", "excludedMedia.aini", "sourceMedia.aini"}
            File.Delete(Path.Combine(Folder, name))
        Next
        Using player As New AxWMPLib.AxWindowsMediaPlayer()
            Dim all As WMPLib.IWMPPlaylist = player.mediaCollection.getAll()
            For i As Integer = 0 To all.count - 1
                player.mediaCollection.remove(all.Item(i), False)
            Next
            Do While player.playlistCollection.getAll().count > 0
                player.playlistCollection.remove(player.playlistCollection.getAll().Item(0))
            Loop
        End Using
        music = Path.Combine(Path.GetTempPath(), "belvevik-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(music)
    End Sub

    ''' <summary>The keys of sounds.aini in the order writeSoundPreferences writes them.</summary>
    Public ReadOnly SoundKeys As String() = {"Hello", "GoodBye", "SongFound", "SongNotFound", "Okay", "Error", "SettingsChanged", "SpeechEna", "SpeechDis", "Playing", "Stopped", "Next", "Previous", "Paused"}

    ''' <summary>Writes peltazo.pref: the restored defaults past the first start, changed by lines such as "&lt;Volume&gt;40".</summary>
    Sub WritePref(ByVal ParamArray changes As String())
        Dim lines As New List(Of String)({"<Opacity>0", "<Fullscreen>False", "<VisualReco>True", "<AudioReco>True", "<Nickname>True", "<CommandString>", "<ft>False", "<Volume>100", "<Shuffle>False", "<frmAddFiles.subFolders>True", "<DebugMenu>False", "<SuppressExcluded>False"})
        For Each change As String In changes
            Dim tag As String = change.Substring(0, change.IndexOf(">") + 1)
            lines(lines.FindIndex(Function(l) l.StartsWith(tag))) = change
        Next
        File.WriteAllLines(Path.Combine(Folder, "peltazo.pref"), lines)
    End Sub

    Function ReadFile(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(Folder, name))
    End Function

    ''' <summary>What the program has written to standard output in this test.</summary>
    Function Said() As String
        Return output.ToString()
    End Function

    ''' <summary>
    ''' Writes a short silent MP3 with these tags into this test's music folder (or a folder below
    ''' it) and returns its path.
    ''' </summary>
    Function Song(ByVal title As String, ByVal artist As String, ByVal genre As String, Optional ByVal album As String = "", Optional ByVal seconds As Integer = 5, Optional ByVal subFolder As String = "", Optional ByVal fileName As String = Nothing) As String
        Dim dir As String = Path.Combine(music, subFolder)
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, If(fileName, Guid.NewGuid().ToString("N") & ".mp3"))
        ' MPEG-1 layer III frames of 417 bytes at 128 kbit/s and 44.1 kHz, 1152 samples each.
        Dim frame(416) As Byte
        frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H64
        Using stream As New FileStream(file, FileMode.Create)
            For i As Integer = 1 To seconds * 44100 \ 1152
                stream.Write(frame, 0, frame.Length)
            Next
        End Using
        Using tagged As TagLib.File = TagLib.File.Create(file)
            tagged.Tag.Title = title
            tagged.Tag.Performers = If(artist = "", New String() {}, {artist})
            tagged.Tag.Genres = If(genre = "", New String() {}, {genre})
            tagged.Tag.Album = If(album = "", Nothing, album)
            tagged.Save()
        End Using
        Return file
    End Function

    ''' <summary>This test's music folder.</summary>
    Function MusicFolder() As String
        Return music
    End Function

    ''' <summary>Adds songs to the user's media library, as an earlier Add Media would have.</summary>
    Sub Library(ByVal ParamArray files As String())
        Using player As New AxWMPLib.AxWindowsMediaPlayer()
            For Each file As String In files
                player.mediaCollection.add(file)
            Next
        End Using
    End Sub

    ''' <summary>Starts the program's main window as frmPeltazoGUI.Main does, and returns it once loaded.</summary>
    Function Start() As frmPeltazoGUI
        Dim main As New frmPeltazoGUI
        main.Show()
        Pump(100)
        Return main
    End Function

    ''' <summary>Lets the program handle its messages and timers for a while.</summary>
    Sub Pump(Optional ByVal ms As Integer = 100)
        Dim stopAt As Integer = Environment.TickCount + ms
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While Environment.TickCount < stopAt
    End Sub

    ''' <summary>Pumps messages until check holds; fails after ms.</summary>
    Sub WaitFor(ByVal check As Func(Of Boolean), Optional ByVal ms As Integer = 5000)
        Dim stopAt As Integer = Environment.TickCount + ms
        Do Until check()
            If Environment.TickCount > stopAt Then Throw New TimeoutException("Waited in vain.")
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub

    ''' <summary>Speaks a line into the microphone and waits until the program has recognised it.</summary>
    Sub Say(ByVal main As frmPeltazoGUI, ByVal phrase As String)
        main.SpeechController.lblStatus.Text = ""
        typed.Add(phrase)
        WaitFor(Function() main.SpeechController.lblStatus.Text.StartsWith("Recognition: "))
        Pump(50)
    End Sub

    ''' <summary>Runs action from the message loop a little later, e.g. while the program waits on a dialog it showed.</summary>
    Sub Later(ByVal action As Action, Optional ByVal ms As Integer = 200)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = ms}
        AddHandler timer.Tick, Sub()
                                   timer.Dispose()
                                   Try
                                       action()
                                   Catch ex As Exception
                                       failures.Add(ex)
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>The next message boxes are answered with these buttons, in order ("Yes", "No", "OK", "Cancel").</summary>
    Sub Answer(ByVal ParamArray buttons As String())
        For Each b As String In buttons
            answers.Enqueue(b)
        Next
    End Sub

    Private Sub AnswerMessageBox(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim wanted As String = "OK"
            If answers.Count > 0 Then
                wanted = answers.Dequeue()
            Else
                failures.Add(New Exception("Unexpected message box: " & CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(box))))
            End If
            box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = wanted).PerformClick()
        Next
    End Sub

    ''' <summary>The open form of type T.</summary>
    Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Raises a control's event as a user's click or key would, through its On... method.</summary>
    Sub Raise(ByVal target As Object, ByVal eventName As String, Optional ByVal args As EventArgs = Nothing)
        If args Is Nothing Then args = EventArgs.Empty
        Dim method As MethodInfo = target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).First(Function(m) m.Name = "On" & eventName AndAlso m.GetParameters().Length = 1 AndAlso m.GetParameters()(0).ParameterType.IsInstanceOfType(args))
        method.Invoke(target, {args})
    End Sub

    ''' <summary>A left click at x in a control.</summary>
    Function ClickAt(ByVal x As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, 2, 0)
    End Function

    ''' <summary>Double-clicks the list's row with this text.</summary>
    Sub DoubleClickRow(ByVal list As ListBox, ByVal text As String)
        list.SelectedIndex = -1
        list.SelectedItem = text
        Raise(list, "DoubleClick")
        Pump(100)
    End Sub
End Module
