''' <summary>
''' Loads a speech grammar from grammar.xml beside the executable into a shared recognizer context
''' and turns each recognized phrase into a command type and text. Hypotheses and recognitions are
''' echoed to a status label. The recognition handler strips an optional leading command string and
''' sorts the phrase by its first word. It stores the type and the rest of the text, then raises
''' Recognition so listeners can read them through getCommandType and getPhrase. InitializeSpeech
''' runs on Load, and if the grammar cannot be loaded, reloadGrammar reports True.
''' </summary>
Public Class SpeechController
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Id under which the grammar is created in the recognizer context.
    ''' </summary>
    Const m_GrammarId As Integer = 10

    Private WithEvents RecoContext As SpeechLib.SpSharedRecoContext
    Private bSpeechInitialized As Boolean
    Private Grammar As SpeechLib.ISpeechRecoGrammar
    Private tempGrammar As SpeechLib.ISpeechRecoGrammar
    Private TopRule, ListItemsRule As SpeechLib.ISpeechGrammarRule
    Private pSRPhrase As String
    Private pCommandType As String
    Private pCommandBl As Boolean
    Private pReloadGrammar As Boolean


    Public Event Recognition()

    Public Sub InitializeSpeech()
        ' Once a load has succeeded, later calls do nothing; after a failed load the flag stays
        ' False, so another call builds a new context.
        If bSpeechInitialized = True Then Exit Sub

        RecoContext = New SpeechLib.SpSharedRecoContext
        Grammar = RecoContext.CreateGrammar(m_GrammarId)

        ' The handler covers only the grammar load, commit and activation; a failure while
        ' creating the context or grammar reaches the caller.
        On Error GoTo Err_Handler

        Grammar.CmdLoadFromFile(Application.StartupPath & "\grammar.xml", SpeechLib.SpeechLoadOption.SLODynamic)
        Grammar.Rules.Commit()
        Grammar.CmdSetRuleIdState(0, SpeechLib.SpeechRuleState.SGDSActive)
        bSpeechInitialized = True
        lblStatus.Text = "Speech Initialized"
        Exit Sub
Err_Handler:
        ' Nothing in this class clears this flag once it is set.
        pReloadGrammar = True
        lblStatus.Text = "Speech Disabled"
    End Sub

    ' control over speech
    Public Sub DisableSpeech()
        ' Needs the context made by InitializeSpeech. Clearing the flag means a later
        ' InitializeSpeech builds a fresh context rather than re-enabling this one.
        RecoContext.State = SpeechLib.SpeechRecoContextState.SRCS_Disabled
        bSpeechInitialized = False
    End Sub

    Private Sub SpeechController_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeSpeech()
    End Sub

    Private Sub SpeechController_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        lblStatus.Width = Me.Width - 30
        lblStatus.Height = Me.Height
    End Sub

    Private Sub RecoContext_Hypothesis(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext.Hypothesis
        ' Text starting with "Icon" is shown with those four letters replaced, so "Icon play"
        ' shows as "Peltazo play".
        If Result.PhraseInfo.GetText(0, -1, True).StartsWith("Icon") Then
            lblStatus.Text = "Hypothesis: Peltazo" & Result.PhraseInfo.GetText(0, -1, True).Substring(4)
        Else
            lblStatus.Text = "Hypothesis: " & Result.PhraseInfo.GetText(0, -1, True)
        End If
    End Sub

    Private Sub RecoContext_Recognition(ByVal StreamNumber As Integer, ByVal StreamPosition As Object, ByVal RecognitionType As SpeechLib.SpeechRecognitionType, ByVal Result As SpeechLib.ISpeechRecoResult) Handles RecoContext.Recognition
        If Result.PhraseInfo.GetText(0, -1, True).StartsWith("Icon") Then
            lblStatus.Text = "Recognition: Peltazo" & Result.PhraseInfo.GetText(0, -1, True).Substring(4)
        Else
            lblStatus.Text = "Recognition: " & Result.PhraseInfo.GetText(0, -1, True)
        End If

        Dim pPhrase As String
        pPhrase = Result.PhraseInfo.GetText(0, -1, True)

        ' Drops the command string and the space after it: with "Hey Computer", "Hey Computer
        ' Play All" gives "Play All". The "Icon" questions are written without it and are kept
        ' whole.
        If pCommandBl = True And Not pPhrase.StartsWith("Icon,") Then
            pPhrase = pPhrase.Substring(Len(pVariables.getCommandString()) + 1)
        End If

        If pPhrase.StartsWith("Find") = True Then
            pCommandType = "Song"
            ' Each offset covers the keyword and its space: "Find Yesterday" gives "Yesterday",
            ' and Artist uses 7, Genre and Album 6.
            pSRPhrase = pPhrase.Substring(5)
            ' Type and phrase are both set before the event, so handlers read a matching pair.
            RaiseEvent Recognition()
        ElseIf pPhrase.StartsWith("Artist") = True Then
            pCommandType = "Artist"
            pSRPhrase = pPhrase.Substring(7)
            RaiseEvent Recognition()
        ElseIf pPhrase.StartsWith("Genre") = True Then
            pCommandType = "Genre"
            pSRPhrase = pPhrase.Substring(6)
            RaiseEvent Recognition()
        ElseIf pPhrase.StartsWith("Album") = True Then
            pCommandType = "Album"
            pSRPhrase = pPhrase.Substring(6)
            RaiseEvent Recognition()
        Else
            ' Any phrase without a known keyword is passed on whole.
            pCommandType = "Command"
            pSRPhrase = pPhrase
            RaiseEvent Recognition()
        End If
    End Sub
    Public Function getCommandType() As String
        Return pCommandType
    End Function
    Public Function getPhrase() As String
        Return pSRPhrase
    End Function
    Public Function getCommandBool() As Boolean
        Return pCommandBl
    End Function
    Public Sub setCommandBool(ByVal newbool As Boolean)
        ' Decides whether later recognitions have the command string stripped.
        pCommandBl = newbool
    End Sub
    Public Function reloadGrammar() As Boolean
        Return pReloadGrammar
    End Function
    ''' <summary>
    ''' True only when grammar.xml can be opened and has a first line; a missing or unreadable file
    ''' falls into the Catch and gives False.
    ''' </summary>
    Private Function checkGrammarState() As Boolean
        Try
            Dim reader As New System.IO.StreamReader(Application.StartupPath & "\grammar.xml")
            Dim data As String
            data = reader.ReadLine
            If data Is Nothing Then
                checkGrammarState = False
            Else
                checkGrammarState = True
            End If
        Catch ex As Exception
            checkGrammarState = False
        End Try
    End Function
End Class
