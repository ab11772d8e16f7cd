' Stand-in for the Microsoft Speech API 5 type library (SpeechLib, sapi.dll). The voice writes what
' it speaks to standard output, one line per Speak. The shared recognizer's microphone is standard
' input: each line typed is heard by every enabled context with an active grammar rule that can
' say it.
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
    ''' A grammar made by SpSharedRecoContext.CreateGrammar. It hears only the phrases of its
    ''' active top-level rules, and none before a file is loaded and a rule is set active.
    ''' </summary>
    Public Class ISpeechRecoGrammar
        Private Const E_FAIL As Integer = &H80004005
        Private Const E_INVALIDARG As Integer = &H80070057
        Private Const E_FILENOTFOUND As Integer = &H80070002

        ''' <summary>
        ''' A top-level rule with every phrase it can say.
        ''' </summary>
        Private Class TopRule
            Public Id As Integer
            Public ActiveByDefault As Boolean
            Public Active As Boolean
            Public Phrases As List(Of String)
        End Class

        Private topRules As New List(Of TopRule)
        Private ReadOnly pRules As New ISpeechGrammarRules()

        Friend Sub New()
        End Sub

        Public ReadOnly Property Rules As ISpeechGrammarRules
            Get
                Return pRules
            End Get
        End Property

        ''' <summary>
        ''' Loads an XML grammar (GRAMMAR, RULE, P, L, O, RULEREF), replacing what was loaded. Any
        ''' failure raises a COMException and leaves the grammar empty.
        ''' </summary>
        Public Sub CmdLoadFromFile(ByVal FileName As String, Optional ByVal LoadOption As SpeechLoadOption = SpeechLoadOption.SLOStatic)
            topRules = New List(Of TopRule)
            Dim doc As New XmlDocument()
            Try
                Using stream As New FileStream(FileName, FileMode.Open, FileAccess.Read)
                    doc.Load(stream)
                End Using
            Catch ex As XmlException
                Throw New COMException("The grammar " & FileName & " is not well-formed XML: " & ex.Message, E_FAIL)
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is ArgumentException
                Throw New COMException("Cannot open the grammar " & FileName & ": " & ex.Message, E_FILENOTFOUND)
            End Try
            If doc.DocumentElement.Name.ToUpperInvariant() <> "GRAMMAR" Then
                Throw New COMException("The grammar " & FileName & " has no GRAMMAR element.", E_FAIL)
            End If

            Dim named As New Dictionary(Of String, XmlElement)(StringComparer.OrdinalIgnoreCase)
            For Each rule As XmlElement In doc.DocumentElement.SelectNodes("RULE")
                If rule.HasAttribute("NAME") Then named(rule.GetAttribute("NAME")) = rule
            Next

            Dim loaded As New List(Of TopRule)
            For Each rule As XmlElement In doc.DocumentElement.SelectNodes("RULE")
                Dim topLevel As String = rule.GetAttribute("TOPLEVEL").ToUpperInvariant()
                If topLevel = "" Then Continue For
                Dim top As New TopRule()
                top.ActiveByDefault = (topLevel = "ACTIVE")
                If rule.HasAttribute("ID") AndAlso Not Integer.TryParse(rule.GetAttribute("ID"), top.Id) Then
                    Throw New COMException("The rule ID " & rule.GetAttribute("ID") & " is not a number.", E_FAIL)
                End If
                top.Phrases = Sequence(rule, named, 0)
                loaded.Add(top)
            Next
            topRules = loaded
        End Sub

        ''' <summary>
        ''' Rule id 0 sets all top-level rules: active sets those marked TOPLEVEL="ACTIVE", inactive
        ''' sets them all. Another id sets the top-level rule with that ID.
        ''' </summary>
        Public Sub CmdSetRuleIdState(ByVal RuleId As Integer, ByVal State As SpeechRuleState)
            Dim found As Boolean = False
            For Each top As TopRule In topRules
                If (RuleId = 0 AndAlso (State = SpeechRuleState.SGDSInactive OrElse top.ActiveByDefault)) OrElse (RuleId <> 0 AndAlso top.Id = RuleId) Then
                    top.Active = (State <> SpeechRuleState.SGDSInactive)
                    found = True
                End If
            Next
            If RuleId <> 0 AndAlso Not found Then
                Throw New COMException("No top-level rule has the ID " & RuleId & ".", E_INVALIDARG)
            End If
        End Sub

        ''' <summary>
        ''' The phrase of an active rule that equals the words heard (ignoring case and extra
        ''' spaces), as the grammar writes it, or Nothing.
        ''' </summary>
        Friend Function Match(ByVal heard As String) As String
            Dim words As String = Normalize(heard)
            For Each top As TopRule In topRules
                If Not top.Active Then Continue For
                For Each phrase As String In top.Phrases
                    If String.Equals(phrase, words, StringComparison.OrdinalIgnoreCase) Then Return phrase
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The phrases a node's children say one after another.
        ''' </summary>
        Private Function Sequence(ByVal node As XmlNode, ByVal named As Dictionary(Of String, XmlElement), ByVal depth As Integer) As List(Of String)
            Dim said As New List(Of String) From {""}
            For Each child As XmlNode In node.ChildNodes
                Dim parts As List(Of String)
                If child.NodeType = XmlNodeType.Text OrElse child.NodeType = XmlNodeType.CDATA Then
                    parts = New List(Of String) From {Normalize(child.Value)}
                ElseIf child.NodeType = XmlNodeType.Element Then
                    parts = Alternatives(child, named, depth + 1)
                Else
                    Continue For
                End If
                said = said.SelectMany(Function(before) parts.Select(Function(part) Normalize(before & " " & part))).ToList()
            Next
            Return said
        End Function

        ''' <summary>
        ''' The phrases one element can say: L is a choice, O may be left out, RULEREF says the
        ''' named rule, and any other element (P and the like) says its children in order.
        ''' </summary>
        Private Function Alternatives(ByVal element As XmlNode, ByVal named As Dictionary(Of String, XmlElement), ByVal depth As Integer) As List(Of String)
            If depth > 100 Then Throw New COMException("The grammar's rules refer to each other without end.", E_FAIL)
            Select Case element.Name.ToUpperInvariant()
                Case "L", "LIST"
                    Dim choice As New List(Of String)
                    For Each child As XmlNode In element.ChildNodes
                        If child.NodeType = XmlNodeType.Element Then choice.AddRange(Alternatives(child, named, depth + 1))
                    Next
                    Return choice
                Case "O", "OPT"
                    Dim maybe As List(Of String) = Sequence(element, named, depth)
                    maybe.Add("")
                    Return maybe
                Case "RULEREF"
                    Dim target As XmlElement = Nothing
                    If Not named.TryGetValue(DirectCast(element, XmlElement).GetAttribute("NAME"), target) Then
                        Throw New COMException("RULEREF names no rule of the grammar: " & element.OuterXml, E_FAIL)
                    End If
                    Return Sequence(target, named, depth)
                Case Else
                    Return Sequence(element, named, depth)
            End Select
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
