' Stand-in for the Windows Media Player ActiveX control (AxWMPLib.AxWindowsMediaPlayer) and its
' type library (WMPLib). It makes no sound: the control is a renderer with a playback state
' machine that uses the real WMPPlayState values, moves the position by a timer and posts its
' events to the message loop as the real control does. The media library, one per user and shared
' by every player, is kept in a plain file beside the program (mediaLibrary.txt), with tags read by
' TagLib. CD drives are folders named in the environment variable WMP_CDROM_DRIVES
' ("D:=/path/to/folder;E:=/other/folder").

Imports System.Globalization
Imports System.Text

Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsScanForward = 4
        wmppsScanReverse = 5
        wmppsBuffering = 6
        wmppsWaiting = 7
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
        wmppsReconnecting = 11
    End Enum

    ''' <summary>
    ''' One media item: attribute values by name, names ignoring case. "Name" is the same as "Title".
    ''' A library item is one object shared by every playlist, and its edits are saved at once.
    ''' </summary>
    Public Class IWMPMedia
        Friend ReadOnly info As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend inLibrary As Boolean

        Private Shared Function Key(ByVal attribute As String) As String
            If String.Equals(attribute, "Name", StringComparison.OrdinalIgnoreCase) Then Return "Title"
            Return If(attribute, "")
        End Function

        Public Function getItemInfo(ByVal bstrItemName As String) As String
            Dim value As String = Nothing
            If info.TryGetValue(Key(bstrItemName), value) Then Return value
            Return ""
        End Function

        Public Sub setItemInfo(ByVal bstrItemName As String, ByVal bstrVal As String)
            info(Key(bstrItemName)) = If(bstrVal, "")
            If inLibrary Then IWMPMediaCollection.Save()
        End Sub

        Public Property name() As String
            Get
                Return getItemInfo("Title")
            End Get
            Set(ByVal value As String)
                setItemInfo("Title", value)
            End Set
        End Property

        Public ReadOnly Property sourceURL() As String
            Get
                Return getItemInfo("SourceURL")
            End Get
        End Property

        ''' <summary>Length in seconds; 0 for a file whose tags could not be read.</summary>
        Public ReadOnly Property duration() As Double
            Get
                Dim seconds As Double
                Double.TryParse(getItemInfo("Duration"), NumberStyles.Float, CultureInfo.InvariantCulture, seconds)
                Return seconds
            End Get
        End Property

        Public ReadOnly Property durationString() As String
            Get
                Return IWMPControls.Clock(duration)
            End Get
        End Property

        ''' <summary>
        ''' Reads a file's tags. A file TagLib cannot read keeps its name as title and duration 0.
        ''' </summary>
        Friend Shared Function FromFile(ByVal path As String) As IWMPMedia
            Dim media As New IWMPMedia
            media.info("SourceURL") = path
            media.info("MediaType") = "audio"
            media.info("Title") = IO.Path.GetFileNameWithoutExtension(path)
            media.info("Duration") = "0"
            Try
                Using f As TagLib.File = TagLib.File.Create(path)
                    Dim tag As TagLib.Tag = f.Tag
                    If Not String.IsNullOrEmpty(tag.Title) Then media.info("Title") = tag.Title
                    If Not String.IsNullOrEmpty(tag.JoinedPerformers) Then media.info("Artist") = tag.JoinedPerformers
                    If Not String.IsNullOrEmpty(tag.JoinedGenres) Then media.info("Genre") = tag.JoinedGenres
                    If Not String.IsNullOrEmpty(tag.Album) Then media.info("Album") = tag.Album
                    If Not String.IsNullOrEmpty(tag.Subtitle) Then media.info("Subtitle") = tag.Subtitle
                    If f.Properties IsNot Nothing Then
                        media.info("Duration") = Math.Round(f.Properties.Duration.TotalSeconds, 3).ToString(CultureInfo.InvariantCulture)
                    End If
                End Using
            Catch ex As Exception
                Trace.WriteLine("WMPLib: cannot read tags of " & path & ": " & ex.Message)
            End Try
            Return media
        End Function
    End Class

    Public Class IWMPPlaylist
        Friend ReadOnly items As New List(Of IWMPMedia)

        Friend Sub New(ByVal name As String)
            Me.name = name
        End Sub

        Public Property name() As String

        Public ReadOnly Property count() As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As IWMPMedia
            Get
                Return items(index)
            End Get
        End Property

        Public Sub appendItem(ByVal item As IWMPMedia)
            If item IsNot Nothing Then items.Add(item)
        End Sub

        Public Sub removeItem(ByVal item As IWMPMedia)
            items.Remove(item)
        End Sub
    End Class

    Public Class IWMPStringCollection
        Friend ReadOnly items As List(Of String)

        Friend Sub New(ByVal items As List(Of String))
            Me.items = items
        End Sub

        Public ReadOnly Property count() As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As String
            Get
                Return items(index)
            End Get
        End Property
    End Class

    Public Class IWMPPlaylistArray
        Friend ReadOnly items As List(Of IWMPPlaylist)

        Friend Sub New(ByVal items As List(Of IWMPPlaylist))
            Me.items = items
        End Sub

        Public ReadOnly Property count() As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As IWMPPlaylist
            Get
                Return items(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The media library, shared by every player in the process and loaded once from
    ''' mediaLibrary.txt beside the program. Each line is one item: tab-separated Attribute=value
    ''' pairs, with \\ \t \n \r and \e (for "=") escaped in names and values.
    ''' </summary>
    Public Class IWMPMediaCollection
        Private Shared library As List(Of IWMPMedia)

        Private Shared ReadOnly Property FilePath() As String
            Get
                Return Path.Combine(Application.StartupPath, "mediaLibrary.txt")
            End Get
        End Property

        Private Shared Function Items() As List(Of IWMPMedia)
            If library IsNot Nothing Then Return library
            library = New List(Of IWMPMedia)
            If File.Exists(FilePath) Then
                For Each line As String In File.ReadAllLines(FilePath, Encoding.UTF8)
                    If line.Trim().Length = 0 Then Continue For
                    Dim media As New IWMPMedia With {.inLibrary = True}
                    For Each pair As String In line.Split(ControlChars.Tab)
                        Dim eq As Integer = pair.IndexOf("="c)
                        If eq > 0 Then media.info(Unescape(pair.Substring(0, eq))) = Unescape(pair.Substring(eq + 1))
                    Next
                    library.Add(media)
                Next
            End If
            Return library
        End Function

        Private Shared Function Escape(ByVal s As String) As String
            Return s.Replace("\", "\\").Replace(vbTab, "\t").Replace(vbLf, "\n").Replace(vbCr, "\r").Replace("=", "\e")
        End Function

        Private Shared Function Unescape(ByVal s As String) As String
            Dim sb As New StringBuilder
            Dim i As Integer = 0
            Do While i < s.Length
                Dim c As Char = s(i)
                If c = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    Dim k As Integer = "tnre".IndexOf(s(i))
                    c = If(k < 0, s(i), (vbTab & vbLf & vbCr & "=")(k))
                End If
                sb.Append(c)
                i += 1
            Loop
            Return sb.ToString()
        End Function

        Private Shared Function Line(ByVal media As IWMPMedia) As String
            Return String.Join(vbTab, media.info.Select(Function(p) Escape(p.Key) & "=" & Escape(p.Value)))
        End Function

        ''' <summary>Rewrites the whole file; a failure to write is traced, not raised.</summary>
        Friend Shared Sub Save()
            Try
                File.WriteAllLines(FilePath, Items().Select(AddressOf Line), New UTF8Encoding(False))
            Catch ex As Exception
                Trace.WriteLine("WMPLib: cannot save the media library: " & ex.Message)
            End Try
        End Sub

        ''' <summary>Adds a file (or returns the item already there for that path).</summary>
        Public Function add(ByVal bstrURL As String) As IWMPMedia
            For Each media As IWMPMedia In Items()
                If String.Equals(media.sourceURL, bstrURL, StringComparison.OrdinalIgnoreCase) Then Return media
            Next
            Dim added As IWMPMedia = IWMPMedia.FromFile(bstrURL)
            added.inLibrary = True
            Items().Add(added)
            Try
                File.AppendAllText(FilePath, Line(added) & Environment.NewLine, New UTF8Encoding(False))
            Catch ex As Exception
                Trace.WriteLine("WMPLib: cannot save the media library: " & ex.Message)
            End Try
            Return added
        End Function

        Public Sub remove(ByVal pItem As IWMPMedia, ByVal varfDeleteFile As Boolean)
            If pItem Is Nothing OrElse Not Items().Remove(pItem) Then Return
            pItem.inLibrary = False
            Save()
            If varfDeleteFile Then
                Try
                    File.Delete(pItem.sourceURL)
                Catch ex As Exception
                    Trace.WriteLine("WMPLib: cannot delete " & pItem.sourceURL & ": " & ex.Message)
                End Try
            End If
        End Sub

        Public Function getAll() As IWMPPlaylist
            Dim result As New IWMPPlaylist("All Media")
            result.items.AddRange(Items())
            Return result
        End Function

        ''' <summary>
        ''' A new playlist of the items whose attribute equals the value exactly (MediaType ignores
        ''' case), in library order. An absent attribute counts as "".
        ''' </summary>
        Public Function getByAttribute(ByVal bstrAttribute As String, ByVal bstrValue As String) As IWMPPlaylist
            Dim compare As StringComparison = StringComparison.Ordinal
            If String.Equals(bstrAttribute, "MediaType", StringComparison.OrdinalIgnoreCase) Then compare = StringComparison.OrdinalIgnoreCase
            Dim result As New IWMPPlaylist(If(bstrValue, ""))
            result.items.AddRange(Items().Where(Function(m) String.Equals(m.getItemInfo(bstrAttribute), If(bstrValue, ""), compare)))
            Return result
        End Function

        Public Function getByName(ByVal bstrName As String) As IWMPPlaylist
            Return getByAttribute("Name", bstrName)
        End Function

        Public Function getByAuthor(ByVal bstrAuthor As String) As IWMPPlaylist
            Return getByAttribute("Artist", bstrAuthor)
        End Function

        Public Function getByGenre(ByVal bstrGenre As String) As IWMPPlaylist
            Return getByAttribute("Genre", bstrGenre)
        End Function

        Public Function getByAlbum(ByVal bstrAlbum As String) As IWMPPlaylist
            Return getByAttribute("Album", bstrAlbum)
        End Function

        ''' <summary>
        ''' The distinct values of the attribute over items of the media type, sorted ordinally;
        ''' "" stands for items without a value, so it comes first.
        ''' </summary>
        Public Function getAttributeStringCollection(ByVal bstrAttribute As String, ByVal bstrMediaType As String) As IWMPStringCollection
            Return New IWMPStringCollection(Items().
                Where(Function(m) String.Equals(m.getItemInfo("MediaType"), bstrMediaType, StringComparison.OrdinalIgnoreCase)).
                Select(Function(m) m.getItemInfo(bstrAttribute)).Distinct().OrderBy(Function(v) v, StringComparer.Ordinal).ToList())
        End Function
    End Class

    ''' <summary>Named playlists, kept in memory and shared by every player in the process.</summary>
    Public Class IWMPPlaylistCollection
        Private Shared ReadOnly playlists As New List(Of IWMPPlaylist)

        Public Function newPlaylist(ByVal bstrName As String) As IWMPPlaylist
            Dim result As New IWMPPlaylist(bstrName)
            playlists.Add(result)
            Return result
        End Function

        Public Function getAll() As IWMPPlaylistArray
            Return New IWMPPlaylistArray(playlists.ToList())
        End Function

        Public Function getByName(ByVal bstrName As String) As IWMPPlaylistArray
            Return New IWMPPlaylistArray(playlists.Where(Function(p) String.Equals(p.name, bstrName, StringComparison.OrdinalIgnoreCase)).ToList())
        End Function

        Public Sub remove(ByVal pItem As IWMPPlaylist)
            playlists.Remove(pItem)
        End Sub
    End Class

    Public Class IWMPSettings
        Private level As Integer = 50
        Private ReadOnly modes As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)

        Public Property volume() As Integer
            Get
                Return level
            End Get
            Set(ByVal value As Integer)
                level = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Public Property mute() As Boolean

        ''' <summary>Modes such as "shuffle" and "loop"; names ignore case.</summary>
        Public Sub setMode(ByVal bstrMode As String, ByVal varfMode As Boolean)
            modes(bstrMode) = varfMode
        End Sub

        Public Function getMode(ByVal bstrMode As String) As Boolean
            Dim value As Boolean
            modes.TryGetValue(bstrMode, value)
            Return value
        End Function
    End Class

    ''' <summary>
    ''' A drive: a folder whose .mp3, .wma and .wav files, in name order, are the disc's tracks.
    ''' The playlist is named after the folder and is rebuilt when the folder's files change.
    ''' </summary>
    Public Class IWMPCdrom
        Private ReadOnly folder As String
        Private seen As String
        Private tracks As IWMPPlaylist

        Friend Sub New(ByVal spec As String, ByVal folder As String)
            driveSpecifier = spec
            Me.folder = folder
        End Sub

        Public ReadOnly Property driveSpecifier() As String

        Friend Function Signature() As String
            Try
                Return String.Join(vbLf, Directory.GetFiles(folder).
                    Where(Function(f) {".mp3", ".wma", ".wav"}.Contains(Path.GetExtension(f).ToLowerInvariant())).
                    OrderBy(Function(f) f, StringComparer.Ordinal))
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Public ReadOnly Property playlist() As IWMPPlaylist
            Get
                Dim files As String = Signature()
                If tracks Is Nothing OrElse files <> seen Then
                    seen = files
                    tracks = New IWMPPlaylist(Path.GetFileName(folder.TrimEnd("/"c, "\"c)))
                    If files.Length > 0 Then tracks.items.AddRange(files.Split(ControlChars.Lf).Select(AddressOf IWMPMedia.FromFile))
                End If
                Return tracks
            End Get
        End Property
    End Class

    ''' <summary>The drives named in WMP_CDROM_DRIVES, read when the player is made.</summary>
    Public Class IWMPCdromCollection
        Private ReadOnly drives As New List(Of IWMPCdrom)

        Friend Sub New()
            For Each part As String In If(Environment.GetEnvironmentVariable("WMP_CDROM_DRIVES"), "").Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 Then drives.Add(New IWMPCdrom(part.Substring(0, eq).Trim(), part.Substring(eq + 1).Trim()))
            Next
        End Sub

        Public ReadOnly Property count() As Integer
            Get
                Return drives.Count
            End Get
        End Property

        Public Function item(ByVal lIndex As Integer) As IWMPCdrom
            Return drives(lIndex)
        End Function

        Public Function getByDriveSpecifier(ByVal bstrDriveSpec As String) As IWMPCdrom
            Return drives.FirstOrDefault(Function(d) String.Equals(d.driveSpecifier, bstrDriveSpec, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    ''' <summary>
    ''' The renderer: current playlist, item, state and position. State changes take effect at
    ''' once; their events are queued and raised from a timer once the caller is back in the message
    ''' loop. The position moves by real time while playing; at the end of an item the player goes
    ''' to MediaEnded and then on to the next item, or to Stopped after the last one.
    ''' </summary>
    Public Class IWMPControls
        Private ReadOnly owner As AxWMPLib.AxWindowsMediaPlayer
        Private ReadOnly posted As New Queue(Of Object)
        Private WithEvents postTimer As New System.Windows.Forms.Timer With {.Interval = 1}
        Private WithEvents clockTimer As New System.Windows.Forms.Timer With {.Interval = 250}
        Private Shared ReadOnly random As New Random()
        Friend tracks As New IWMPPlaylist("")
        Friend state As WMPPlayState = WMPPlayState.wmppsUndefined
        Private reported As WMPPlayState = WMPPlayState.wmppsUndefined
        Private media As IWMPMedia
        Private index As Integer = -1
        Private pos As Double
        Private stamp As Double
        Private ended As Boolean
        Private order As List(Of Integer)

        Friend Sub New(ByVal owner As AxWMPLib.AxWindowsMediaPlayer)
            Me.owner = owner
        End Sub

        Friend Shared Function Clock(ByVal seconds As Double) As String
            Dim whole As Integer = CInt(Math.Floor(Math.Max(0, seconds)))
            Return (whole \ 60).ToString("00") & ":" & (whole Mod 60).ToString("00")
        End Function

        Friend Sub Post(ByVal e As Object)
            posted.Enqueue(e)
            postTimer.Start()
        End Sub

        Friend Sub Halt()
            postTimer.Stop()
            clockTimer.Stop()
            posted.Clear()
        End Sub

        Private Sub postTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles postTimer.Tick
            Do While posted.Count > 0
                Dim e2 As Object = posted.Dequeue()
                ' Handlers read the live state, so a state change is raised, with the live state,
                ' only while it or the queued one differs from the one last raised: Transitioning
                ' then Playing raise Playing once, also when the player was playing before.
                If TypeOf e2 Is AxWMPLib._WMPOCXEvents_PlayStateChangeEvent Then
                    If state = reported AndAlso DirectCast(e2, AxWMPLib._WMPOCXEvents_PlayStateChangeEvent).newState = reported Then Continue Do
                    reported = state
                    e2 = New AxWMPLib._WMPOCXEvents_PlayStateChangeEvent(state)
                End If
                owner.Raise(e2)
            Loop
            If ended AndAlso state = WMPPlayState.wmppsMediaEnded Then
                ended = False
                Dim following As Integer = Neighbour(1, owner.settings.getMode("loop"))
                If following >= 0 Then
                    Start(tracks(following))
                Else
                    SetState(WMPPlayState.wmppsStopped)
                    pos = 0
                End If
            End If
            If posted.Count = 0 Then postTimer.Stop()
        End Sub

        Private Sub clockTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles clockTimer.Tick
            Advance()
            If state = WMPPlayState.wmppsPlaying AndAlso media IsNot Nothing AndAlso pos >= media.duration Then
                ended = True
                SetState(WMPPlayState.wmppsMediaEnded)
            End If
        End Sub

        Private Shared Function Seconds() As Double
            Return Stopwatch.GetTimestamp() / CDbl(Stopwatch.Frequency)
        End Function

        Private Sub Advance()
            Dim now As Double = Seconds()
            If state = WMPPlayState.wmppsPlaying AndAlso media IsNot Nothing Then pos = Math.Min(pos + now - stamp, media.duration)
            stamp = now
        End Sub

        Private Sub SetState(ByVal value As WMPPlayState)
            Advance()
            clockTimer.Enabled = value = WMPPlayState.wmppsPlaying
            If value = state Then Return
            state = value
            Post(New AxWMPLib._WMPOCXEvents_PlayStateChangeEvent(value))
        End Sub

        Private Sub SetMedia(ByVal value As IWMPMedia)
            pos = 0
            If value Is media Then Return
            media = value
            Post(New AxWMPLib._WMPOCXEvents_MediaChangeEvent(value))
        End Sub

        ''' <summary>Position of the current item in the playlist, or -1.</summary>
        Private Function Current() As Integer
            If media Is Nothing Then Return -1
            If index < 0 OrElse index >= tracks.count OrElse tracks(index) IsNot media Then index = tracks.items.IndexOf(media)
            Return index
        End Function

        ''' <summary>Playlist positions in playing order: shuffled (from the current item) in Shuffle mode.</summary>
        Private Function Sequence() As List(Of Integer)
            If Not owner.settings.getMode("shuffle") Then Return Enumerable.Range(0, tracks.count).ToList()
            If order Is Nothing OrElse order.Count <> tracks.count Then
                order = Enumerable.Range(0, tracks.count).OrderBy(Function(i) random.Next()).ToList()
                If order.Remove(Current()) Then order.Insert(0, Current())
            End If
            Return order
        End Function

        ''' <summary>The playlist position step places from the current item, wrapping or -1 past an end.</summary>
        Private Function Neighbour(ByVal stepBy As Integer, ByVal wrap As Boolean) As Integer
            Dim seq As List(Of Integer) = Sequence()
            If seq.Count = 0 Then Return -1
            Dim at As Integer = seq.IndexOf(Current()) + stepBy
            If at < 0 OrElse at >= seq.Count Then
                If Not wrap Then Return -1
                at = (at Mod seq.Count + seq.Count) Mod seq.Count
            End If
            Return seq(at)
        End Function

        Private Function Running() As Boolean
            Return state = WMPPlayState.wmppsPlaying OrElse state = WMPPlayState.wmppsTransitioning OrElse state = WMPPlayState.wmppsMediaEnded
        End Function

        Private Sub Start(ByVal item As IWMPMedia)
            ended = False
            SetState(WMPPlayState.wmppsTransitioning)
            SetMedia(item)
            SetState(WMPPlayState.wmppsPlaying)
        End Sub

        ''' <summary>Makes the item current; a running player plays it, otherwise the state stays.</summary>
        Private Sub Choose(ByVal item As IWMPMedia)
            If Running() Then Start(item) Else SetMedia(item)
        End Sub

        ''' <summary>Assigning a playlist starts its first item (autoStart); an empty one leaves no media.</summary>
        Friend Property Playlist() As IWMPPlaylist
            Get
                Return tracks
            End Get
            Set(ByVal value As IWMPPlaylist)
                tracks = If(value, New IWMPPlaylist(""))
                order = Nothing
                ended = False
                If tracks.count > 0 Then
                    Start(tracks(0))
                Else
                    SetMedia(Nothing)
                    SetState(WMPPlayState.wmppsUndefined)
                End If
            End Set
        End Property

        Public Sub play()
            If state = WMPPlayState.wmppsPlaying OrElse state = WMPPlayState.wmppsTransitioning Then Return
            If media Is Nothing Then
                Dim first As Integer = Neighbour(1, True)
                If first >= 0 Then Start(tracks(first))
                Return
            End If
            If state = WMPPlayState.wmppsMediaEnded Then
                ended = False
                pos = 0
            End If
            SetState(WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub pause()
            If state = WMPPlayState.wmppsPlaying Then SetState(WMPPlayState.wmppsPaused)
        End Sub

        ''' <summary>Stops at position 0. Without media, or once the item has ended, it does nothing.</summary>
        Public Sub [stop]()
            If media Is Nothing OrElse state = WMPPlayState.wmppsMediaEnded Then Return
            SetState(WMPPlayState.wmppsStopped)
            pos = 0
        End Sub

        Public Sub [next]()
            Dim target As Integer = Neighbour(1, True)
            If target >= 0 Then Choose(tracks(target))
        End Sub

        Public Sub previous()
            Dim target As Integer = Neighbour(-1, True)
            If target >= 0 Then Choose(tracks(target))
        End Sub

        Public Sub playItem(ByVal pIWMPMedia As IWMPMedia)
            If pIWMPMedia IsNot Nothing Then Start(pIWMPMedia)
        End Sub

        Public Property currentItem() As IWMPMedia
            Get
                Return media
            End Get
            Set(ByVal value As IWMPMedia)
                If value IsNot Nothing AndAlso value IsNot media Then Choose(value)
            End Set
        End Property

        ''' <summary>Seconds from the start of the current item, kept between 0 and its duration.</summary>
        Public Property currentPosition() As Double
            Get
                Advance()
                Return pos
            End Get
            Set(ByVal value As Double)
                Advance()
                If media Is Nothing OrElse Double.IsNaN(value) Then value = 0
                pos = Math.Max(0, Math.Min(value, If(media Is Nothing, 0, media.duration)))
            End Set
        End Property

        Public ReadOnly Property currentPositionString() As String
            Get
                Return Clock(currentPosition)
            End Get
        End Property
    End Class

End Namespace

Namespace AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer

        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class _WMPOCXEvents_MediaChangeEvent
        Public item As Object

        Public Sub New(ByVal item As Object)
            Me.item = item
        End Sub
    End Class

    Public Class _WMPOCXEvents_CdromMediaChangeEvent
        Public cdromNum As Integer

        Public Sub New(ByVal cdromNum As Integer)
            Me.cdromNum = cdromNum
        End Sub
    End Class

    ''' <summary>
    ''' The player control: a black video area. Library and named playlists are shared by every
    ''' instance; playback, settings and events belong to each one. While its form is shown it
    ''' looks at the drives every two seconds and raises CdromMediaChange when a disc's files change.
    ''' </summary>
    Public Class AxWindowsMediaPlayer
        Inherits Control

        Private Shared ReadOnly library As New WMPLib.IWMPMediaCollection
        Private Shared ReadOnly playlists As New WMPLib.IWMPPlaylistCollection
        Private ReadOnly engine As WMPLib.IWMPControls
        Private ReadOnly options As New WMPLib.IWMPSettings
        Private ReadOnly drives As New WMPLib.IWMPCdromCollection
        Private ReadOnly discs As New List(Of String)
        Private WithEvents discTimer As New System.Windows.Forms.Timer With {.Interval = 2000}

        Public Event PlayStateChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)
        Public Event MediaChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_MediaChangeEvent)
        Public Event CdromMediaChange(ByVal sender As Object, ByVal e As _WMPOCXEvents_CdromMediaChangeEvent)

        Public Sub New()
            engine = New WMPLib.IWMPControls(Me)
            BackColor = Color.Black
            For i As Integer = 0 To drives.count - 1
                discs.Add(drives.item(i).Signature())
            Next
            discTimer.Enabled = drives.count > 0
        End Sub

        Friend Sub Raise(ByVal e As Object)
            If TypeOf e Is _WMPOCXEvents_PlayStateChangeEvent Then
                RaiseEvent PlayStateChange(Me, DirectCast(e, _WMPOCXEvents_PlayStateChangeEvent))
            ElseIf TypeOf e Is _WMPOCXEvents_MediaChangeEvent Then
                RaiseEvent MediaChange(Me, DirectCast(e, _WMPOCXEvents_MediaChangeEvent))
            Else
                RaiseEvent CdromMediaChange(Me, DirectCast(e, _WMPOCXEvents_CdromMediaChangeEvent))
            End If
        End Sub

        Private Sub discTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles discTimer.Tick
            Dim form As Form = FindForm()
            If form Is Nothing OrElse Not form.Visible Then Return
            For i As Integer = 0 To drives.count - 1
                Dim files As String = drives.item(i).Signature()
                If files <> discs(i) Then
                    discs(i) = files
                    engine.Post(New _WMPOCXEvents_CdromMediaChangeEvent(i))
                End If
            Next
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                discTimer.Stop()
                engine.Halt()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public ReadOnly Property mediaCollection() As WMPLib.IWMPMediaCollection
            Get
                Return library
            End Get
        End Property

        Public ReadOnly Property playlistCollection() As WMPLib.IWMPPlaylistCollection
            Get
                Return playlists
            End Get
        End Property

        Public ReadOnly Property cdromCollection() As WMPLib.IWMPCdromCollection
            Get
                Return drives
            End Get
        End Property

        ''' <summary>The player's controls (shadows Control.Controls, as the program calls it so).</summary>
        Public Shadows ReadOnly Property controls() As WMPLib.IWMPControls
            Get
                Return engine
            End Get
        End Property

        Public ReadOnly Property settings() As WMPLib.IWMPSettings
            Get
                Return options
            End Get
        End Property

        Public ReadOnly Property playState() As WMPLib.WMPPlayState
            Get
                Return engine.state
            End Get
        End Property

        Public Property currentPlaylist() As WMPLib.IWMPPlaylist
            Get
                Return engine.Playlist
            End Get
            Set(ByVal value As WMPLib.IWMPPlaylist)
                engine.Playlist = value
            End Set
        End Property

        Public Property currentMedia() As WMPLib.IWMPMedia
            Get
                Return engine.currentItem
            End Get
            Set(ByVal value As WMPLib.IWMPMedia)
                engine.currentItem = value
            End Set
        End Property

        Public Property fullScreen() As Boolean
    End Class

End Namespace
