' Stand-in for the Microsoft Speech API 5 type library (SpeechLib, sapi.dll). The voice writes what
' it speaks to standard output, one line per Speak. The shared recognizer's microphone is standard
' input: each line typed is heard by every enabled context with an active grammar that holds it.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Xml

Namespace SpeechLib

    Public Enum SpeechVoiceSpeakFlags
        SVSFDefault = 0
        SVSFlagsAsync = 1
        SVSFPurgeBeforeSpeak = 2
        SVSFIsFilename = 4
        SVSFIsXML = 8
        SVSFIsNotXML = 16
        SVSFPersistXML = 32
        SVSFNLPSpeakPunc = 64
    End Enum

    Public Enum SpeechLoadOption
        SLOStatic = 0
        SLODynamic = 1
    End Enum

    Public Enum SpeechRuleState
        SGDSInactive = 0
        SGDSActive = 1
    End Enum

    Public Enum SpeechRecoContextState
        SRCS_Disabled = 0
        SRCS_Enabled = 1
    End Enum

    Public Enum SpeechRecognitionType
        SRTStandard = 0
        SRTAutopause = 1
        SRTEmulated = 2
        SRTSMLTimeout = 4
        SRTExtendableParse = 8
        SRTReSent = 16
    End Enum

    ''' <summary>
    ''' A voice. There is only the one installed voice.
    ''' </summary>
    Public Class SpObjectToken
        Friend Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' The voices GetVoices found.
    ''' </summary>
    Public Class ISpeechObjectTokens
        Private ReadOnly tokens As SpObjectToken()

        Friend Sub New(ByVal tokens As SpObjectToken())
            Me.tokens = tokens
        End Sub

        Public Function Item(ByVal Index As Integer) As SpObjectToken
            Return tokens(Index)
        End Function
    End Class

    ''' <summary>
    ''' The text-to-speech voice. Speaking is writing a line to standard output, so it is over when
    ''' Speak returns, whatever the flags.
    ''' </summary>
    Public Class SpVoice
        Private Shared ReadOnly installedVoice As New SpObjectToken()
        Private streamNumber As Integer

        Public Property Voice As SpObjectToken = installedVoice

        Public Function GetVoices(Optional ByVal RequiredAttributes As String = "", Optional ByVal OptionalAttributes As String = "") As ISpeechObjectTokens
            Return New ISpeechObjectTokens({installedVoice})
        End Function

        ''' <summary>
        ''' Writes Text as one line (line breaks become spaces) and returns the stream number.
        ''' </summary>
        Public Function Speak(ByVal Text As String, Optional ByVal Flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer
            Dim line As String = If(Text, "").Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
            Console.WriteLine(line)
            streamNumber += 1
            Return streamNumber
        End Function
    End Class

    Public Class SpVoiceClass
        Inherits SpVoice
    End Class

    ''' <summary>
    ''' Declared type only: the program keeps variables of it but never sets them.
    ''' </summary>
    Public Interface ISpeechGrammarRule
    End Interface

    ''' <summary>
    ''' A grammar's rules. Loaded rules are in effect at once, so Commit has nothing to do.
    ''' </summary>
    Public Class ISpeechGrammarRules
        Friend Sub New()
        End Sub

        Public Sub Commit()
        End Sub
    End Class

    ''' <summary>
    ''' A grammar made by SpSharedRecoContext.CreateGrammar. It hears the phrases of the file it
    ''' loaded once its rules are set active.
    ''' </summary>
    Public Class ISpeechRecoGrammar
        Private phrases As New List(Of String)
        Private active As Boolean
        Private ReadOnly pRules As New ISpeechGrammarRules()

        Friend Sub New()
        End Sub

        Public ReadOnly Property Rules As ISpeechGrammarRules
            Get
                Return pRules
            End Get
        End Property

        ''' <summary>
        ''' Loads the phrases of an XML grammar: the text of each P element that holds only text. A
        ''' missing or malformed file raises a COMException and leaves the grammar empty.
        ''' </summary>
        Public Sub CmdLoadFromFile(ByVal FileName As String, Optional ByVal LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic)
            phrases = New List(Of String)
            Dim doc As New XmlDocument()
            Try
                Using stream As New FileStream(FileName, FileMode.Open, FileAccess.Read)
                    doc.Load(stream)
                End Using
            Catch ex As Exception
                Throw New COMException("Cannot load the grammar " & FileName & ": " & ex.Message, &H80004005)
            End Try
            For Each phrase As XmlElement In doc.SelectNodes("//P")
                If phrase.ChildNodes.Cast(Of XmlNode).All(Function(n) n.NodeType = XmlNodeType.Text) AndAlso Normalize(phrase.InnerText) <> "" Then phrases.Add(Normalize(phrase.InnerText))
            Next
        End Sub

        ''' <summary>
        ''' Turns the grammar's rules on or off (the program sets rule id 0, all of them).
        ''' </summary>
        Public Sub CmdSetRuleIdState(ByVal RuleId As Integer, ByVal State As SpeechRuleState)
            active = (State = SpeechRuleState.SGDSActive)
        End Sub

        ''' <summary>
        ''' The phrase that equals the words heard (ignoring case and extra spaces), as the grammar
        ''' writes it, or Nothing.
        ''' </summary>
        Friend Function Match(ByVal heard As String) As String
            If Not active Then Return Nothing
            Dim words As String = Normalize(heard)
            Return phrases.FirstOrDefault(Function(phrase) String.Equals(phrase, words, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function Normalize(ByVal text As String) As String
            Return String.Join(" ", text.Split({" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
        End Function
    End Class

    ''' <summary>
    ''' The words of a recognised phrase, one element per word.
    ''' </summary>
    Public Class ISpeechPhraseInfo
        Private ReadOnly words As String()

        Friend Sub New(ByVal phrase As String)
            words = phrase.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        End Sub

        ''' <summary>
        ''' Elements words from StartElement, joined by spaces; Elements -1 means to the end.
        ''' </summary>
        Public Function GetText(Optional ByVal StartElement As Integer = 0, Optional ByVal Elements As Integer = -1, Optional ByVal UseReplacements As Boolean = True) As String
            If Elements < 0 Then Elements = words.Length - StartElement
            Return String.Join(" ", words, StartElement, Elements)
        End Function
    End Class

    Public Class ISpeechRecoResult
        Private ReadOnly pPhraseInfo As ISpeechPhraseInfo

        Friend Sub New(ByVal phrase As String)
            pPhraseInfo = New ISpeechPhraseInfo(phrase)
        End Sub

        Public ReadOnly Property PhraseInfo As ISpeechPhraseInfo
            Get
                Return pPhraseInfo
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A context on the shared recognizer. The first one made starts the microphone: a background
    ''' thread reading lines from Console.In as it is then, until it ends. Each line goes to every
    ''' context still alive, and a context that is not disabled and has an active grammar phrase
    ''' equal to the line raises Hypothesis, then Recognition, on the thread that made it (through a
    ''' window of its own there, when that thread runs Windows Forms; else on the microphone thread).
    ''' </summary>
    Public Class SpSharedRecoContext
        Private Const MicrophoneStream As Integer = 1

        Private Shared ReadOnly contexts As New List(Of WeakReference)
        Private Shared microphone As Thread

        Private ReadOnly grammars As New List(Of ISpeechRecoGrammar)
        Private ReadOnly owner As Control

        Public Event Hypothesis(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal Result As ISpeechRecoResult)
        Public Event Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechRecognitionType, ByVal Result As ISpeechRecoResult)

        Public Property State As SpeechRecoContextState = SpeechRecoContextState.SRCS_Enabled

        Public Sub New()
            ' Mono's WindowsFormsSynchronizationContext posts to the first thread that used it, so
            ' the context keeps a window on its own thread to post to.
            If SynchronizationContext.Current IsNot Nothing Then
                owner = New Control()
                owner.CreateControl()
            End If
            SyncLock contexts
                contexts.RemoveAll(Function(context) Not context.IsAlive)
                contexts.Add(New WeakReference(Me))
                If microphone Is Nothing Then
                    microphone = New Thread(AddressOf Listen)
                    microphone.IsBackground = True
                    microphone.Name = "SpeechLib microphone"
                    microphone.Start(Console.In)
                End If
            End SyncLock
        End Sub

        Public Function CreateGrammar(Optional ByVal GrammarId As Object = 0) As ISpeechRecoGrammar
            Dim grammar As New ISpeechRecoGrammar()
            SyncLock grammars
                grammars.Add(grammar)
            End SyncLock
            Return grammar
        End Function

        ''' <summary>
        ''' The microphone thread. Position is the number of characters read before the line.
        ''' </summary>
        Private Shared Sub Listen(ByVal input As Object)
            Dim reader As TextReader = DirectCast(input, TextReader)
            Dim position As Long = 0
            Dim line As String = ReadQuietly(reader)
            Do While line IsNot Nothing
                Dim alive As New List(Of SpSharedRecoContext)
                SyncLock contexts
                    For Each reference As WeakReference In contexts
                        Dim context As SpSharedRecoContext = TryCast(reference.Target, SpSharedRecoContext)
                        If context IsNot Nothing Then alive.Add(context)
                    Next
                End SyncLock
                For Each context As SpSharedRecoContext In alive
                    context.Deliver(line, position)
                Next
                position += line.Length + 1
                line = ReadQuietly(reader)
            Loop
        End Sub

        ''' <summary>
        ''' The next line, or Nothing when the input has ended or cannot be read.
        ''' </summary>
        Private Shared Function ReadQuietly(ByVal reader As TextReader) As String
            Try
                Return reader.ReadLine()
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
                Return Nothing
            End Try
        End Function

        Private Sub Deliver(ByVal line As String, ByVal position As Long)
            If owner Is Nothing Then
                Hear(line, position)
                Return
            End If
            Try
                owner.BeginInvoke(New Action(Sub() Hear(line, position)))
            Catch ex As Exception
                ' The thread that made the context has no message loop any more: nobody hears.
            End Try
        End Sub

        Private Sub Hear(ByVal line As String, ByVal position As Long)
            If State = SpeechRecoContextState.SRCS_Disabled Then Return
            Dim phrase As String = Nothing
            SyncLock grammars
                For Each grammar As ISpeechRecoGrammar In grammars
                    phrase = grammar.Match(line)
                    If phrase IsNot Nothing Then Exit For
                Next
            End SyncLock
            If phrase Is Nothing Then Return
            RaiseEvent Hypothesis(MicrophoneStream, position, New ISpeechRecoResult(phrase))
            RaiseEvent Recognition(MicrophoneStream, position, SpeechRecognitionType.SRTStandard, New ISpeechRecoResult(phrase))
        End Sub
    End Class

End Namespace
