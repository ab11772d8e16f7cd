''' <summary>
''' Options dialog that loads the current settings from pVariables into its check boxes, combo box
''' and text box, copies each later edit into private pending fields, and writes those back only
''' when OK is pressed. The control event handlers are where the pending fields get their values,
''' and each one sets changesMade. Load ends by clearing changesMade and updateGrammar, so the
''' events fired while filling the controls do not count as edits. OK and Cancel both restart speech
''' through the speech controller before closing. While the sounds window is open, focus handling is
''' redirected so the two windows do not fight over it.
''' </summary>
Public Class frmOptions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private currentColor As Color
    ''' <summary>
    ''' Pending values filled in by the CheckedChanged and SelectedIndexChanged handlers, including
    ''' during Load, and pushed to pVariables in cmdOK_Click.
    ''' </summary>
    Private fullscreen As Boolean
    Private visualreco As Boolean
    Private audioreco As Boolean
    Private pOpacity As Integer
    Private nickname As Boolean
    Private useCmd As Boolean
    Private cmdStr As String
    ''' <summary>
    ''' changesMade decides whether OK writes anything back; updateGrammar is set by nickname and
    ''' command-string edits and triggers a grammar rewrite on OK.
    ''' </summary>
    Private changesMade As Boolean
    Private updateGrammar As Boolean
    Private debugmenu As Boolean
    ''' <summary>
    ''' True while cmdSounds_Click is waiting for the sounds window, so Activated passes focus on
    ''' instead of taking it.
    ''' </summary>
    Private frmSoundsIsActive As Boolean

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting Checked below fires each box's CheckedChanged handler, which fills the matching
        ' pending field as a side effect.
        Com.setFormFocus(Me)

        Me.chkFullScreen.Checked = pVariables.getFullscreen()
        Me.ckNickName.Checked = pVariables.getNickname()
        Me.ckVisualReco.Checked = pVariables.getVisualReco()
        Me.ckAudioReco.Checked = pVariables.getAudioReco()
        Me.ckDebugMenu.Checked = pVariables.get_debugmenu()

        ' A stored opacity maps to combo index opacity / 10, e.g. 40 selects index 4, whose
        ' handler then sets pOpacity back to 40. A value that is not a multiple of 10 up to 60
        ' matches no case and leaves the selection as it was.
        If pVariables.getOpacity > 0 Then
            Me.ckOpacity.Checked = True
            Select Case pVariables.getOpacity()
                Case 0
                    Me.cboTrans.SelectedIndex = 0
                Case 10
                    Me.cboTrans.SelectedIndex = 1
                Case 20
                    Me.cboTrans.SelectedIndex = 2
                Case 30
                    Me.cboTrans.SelectedIndex = 3
                Case 40
                    Me.cboTrans.SelectedIndex = 4
                Case 50
                    Me.cboTrans.SelectedIndex = 5
                Case 60
                    Me.cboTrans.SelectedIndex = 6
            End Select
        Else
            Me.ckOpacity.Checked = False
            Me.cboTrans.SelectedIndex = 0
        End If

        ' A Nothing command string leaves the command controls untouched; an empty one disables
        ' the text box.
        If pVariables.getCommandString IsNot Nothing Then
            If pVariables.getCommandString.Length > 0 Then
                Me.ckCmdString.Checked = True
                Me.txtCommand.Enabled = True
                Me.txtCommand.Text = pVariables.getCommandString
                Me.cmdStr = pVariables.getCommandString
            Else
                Me.ckCmdString.Checked = False
                Me.txtCommand.Enabled = False
            End If
        End If
        ' Reset last, after all the handlers fired above have set these flags.
        Me.changesMade = False
        Me.updateGrammar = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Without any recorded edit, the stored settings are left exactly as they were.
        If Me.changesMade = True Then
            pVariables.pausePlaybackandStore()
            pVariables.setAudioReco(Me.audioreco)
            pVariables.setFullscreen(Me.fullscreen)
            pVariables.setNickname(Me.nickname)
            pVariables.setOpacity(Me.pOpacity)
            pVariables.setVisualReco(Me.visualreco)
            pVariables.set_debugmenu(Me.debugmenu)
            ' The command string is saved only if the box is checked and the text is non-empty;
            ' otherwise it is stored as empty, which Load reads as unchecked.
            If useCmd = True And Not Me.txtCommand.Text = "" Then
                pVariables.setCommandString(Me.txtCommand.Text)
            Else
                pVariables.setCommandString("")
            End If

            Com.updateAIEKONpref()
            ' Uses the nickname value just saved above, so this must stay after setNickname.
            If Me.updateGrammar = True Then Com.writeGrammar(pVariables.get_MediaPlayer, pVariables.getNickname)
        End If
        ' Runs on every OK, even with no changes, so speech always restarts with the current
        ' settings.
        pVariables.get_SpeechController.DisableSpeech()
        pVariables.get_SpeechController.InitializeSpeech()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Discards the pending fields. A command-string toggle has already been passed to the speech
    ''' controller by ckCmdString_CheckedChanged, and that is not undone here.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        pVariables.get_SpeechController.DisableSpeech()
        pVariables.get_SpeechController.InitializeSpeech()
        Me.Close()
    End Sub

    Private Sub frmOptions_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' While the sounds window is open, focus goes to the form Com has registered instead of to
        ' this dialog.
        If Me.frmSoundsIsActive = True Then
            Com.getFormFocus.Focus()
        Else
            Com.setFormFocus(Me)
        End If
    End Sub

    Private Sub frmOptions_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        ' Takes focus back whenever this form is left.
        Me.Activate()
    End Sub

    Private Sub ckDebugMenu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckDebugMenu.CheckedChanged
        Me.changesMade = True
        If Me.ckDebugMenu.Checked = True Then
            Me.debugmenu = True
        Else : Me.debugmenu = False
        End If
    End Sub

    Private Sub chkFullScreen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFullScreen.CheckedChanged

        Me.changesMade = True
        ' Checked options are shown in dark red and unchecked ones in black; the other check boxes
        ' use the same pattern.
        Select Case Me.chkFullScreen.Checked
            Case False
                Me.chkFullScreen.ForeColor = Color.Black
                Me.fullscreen = False
            Case True
                Me.chkFullScreen.ForeColor = Color.DarkRed
                Me.fullscreen = True
        End Select
    End Sub

    Private Sub ckCmdString_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckCmdString.CheckedChanged
        Me.updateGrammar = True
        Me.changesMade = True

        Select Case Me.ckCmdString.Checked
            Case False
                Me.ckCmdString.ForeColor = Color.Black
                Me.txtCommand.Enabled = False
                Me.useCmd = False
                ' Sent straight to the speech controller now, unlike the other settings, which
                ' wait for OK.
                Forms.frmPeltazo.SpeechController.setCommandBool(False)
                ' Cleared so that unchecking drops the remembered command.
                Me.cmdStr = ""
            Case True
                Me.ckCmdString.ForeColor = Color.DarkRed
                Me.txtCommand.Enabled = True
                Me.useCmd = True
                Forms.frmPeltazo.SpeechController.setCommandBool(True)
        End Select
    End Sub

    Private Sub ckAudioReco_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckAudioReco.CheckedChanged
        Me.changesMade = True
        Select Case Me.ckAudioReco.Checked
            Case False
                Me.ckAudioReco.ForeColor = Color.Black
                Me.audioreco = False
            Case True
                Me.ckAudioReco.ForeColor = Color.DarkRed
                Me.audioreco = True
        End Select

    End Sub

    Private Sub ckVisualReco_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckVisualReco.CheckedChanged
        Me.changesMade = True
        Select Case Me.ckVisualReco.Checked
            Case False
                Me.ckVisualReco.ForeColor = Color.Black
                Me.visualreco = False
            Case True
                Me.ckVisualReco.ForeColor = Color.DarkRed
                Me.visualreco = True
        End Select

    End Sub

    Private Sub ckNickName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckNickName.CheckedChanged

        Me.updateGrammar = True
        Me.changesMade = True
        Select Case Me.ckNickName.Checked
            Case False
                Me.ckNickName.ForeColor = Color.Black
                Me.nickname = False
            Case True
                Me.ckNickName.ForeColor = Color.DarkRed
                Me.nickname = True
        End Select

    End Sub

    Private Sub cboTrans_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTrans.SelectedIndexChanged
        Me.changesMade = True
        ' Index n means n * 10 percent, e.g. index 3 gives 30; this is the inverse of the mapping
        ' in Load.
        Select Case Me.cboTrans.SelectedIndex
            Case 0
                Me.pOpacity = 0
            Case 1
                Me.pOpacity = 10
            Case 2
                Me.pOpacity = 20
            Case 3
                Me.pOpacity = 30
            Case 4
                Me.pOpacity = 40
            Case 5
                Me.pOpacity = 50
            Case 6
                Me.pOpacity = 60
        End Select
    End Sub

    Private Sub ckOpacity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckOpacity.CheckedChanged
        Me.changesMade = True
        Select Case Me.ckOpacity.Checked
            Case False
                Me.ckOpacity.ForeColor = Color.Black
                Me.cboTrans.Enabled = False
                ' Unchecking forces opacity back to 0. Checking again only re-enables the combo,
                ' and pOpacity keeps the last selected value until a new item is picked.
                Me.cboTrans.SelectedIndex = 0
                Me.pOpacity = 0
            Case True
                Me.ckOpacity.ForeColor = Color.DarkRed
                Me.cboTrans.Enabled = True
        End Select

    End Sub

    Private Sub cmdSounds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSounds.Click
        ' Counted as a change even if nothing is edited in the sounds window, so OK will rewrite
        ' all settings.
        Me.changesMade = True
        Dim soundsForm As New frmSounds
        Me.frmSoundsIsActive = True
        soundsForm.Visible = True
        ' Waits here without a modal dialog: DoEvents keeps both windows responsive until the
        ' sounds form hides itself, and then focus returns to this dialog.
        While soundsForm.Visible = True
            Application.DoEvents()
        End While
        Com.setFormFocus(Me)
        Me.Focus()
        Me.frmSoundsIsActive = False
    End Sub

    Private Sub cmdHelpCmdStr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelpCmdStr.Click
        Dim strHelp As String = "The Command String is a word or phrase that prompts the computer to" + vbCrLf + _
        "to your voice. This helps lessen misheard-commands to the system."
        MsgBox(strHelp, MsgBoxStyle.ApplicationModal, "Command String Usage")
    End Sub

    Private Sub txtCommand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCommand.TextChanged
        ' Also fires when Load fills the text box, but Load clears both flags afterwards.
        Me.updateGrammar = True
        Me.changesMade = True
    End Sub

    Private Sub cmdHelpNick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelpNick.Click
        Dim strHelp As String = "A Nick name is used when the title of the song has unwanted" + vbCrLf + _
        "characters which can make it hard for the computer to recognize." + vbCrLf + _
        "The nick name will reference the song and allow the original title" + vbCrLf + _
        "to stay intact."
        MsgBox(strHelp, MsgBoxStyle.ApplicationModal, "Nick Name Usage")
    End Sub

End Class
