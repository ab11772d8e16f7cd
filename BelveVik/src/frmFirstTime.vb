''' <summary>
''' Runs a two-step first-run setup in which Button1's caption, "Next" or "Finish", records which
''' step is showing. The system link opens sapi.cpl from the startup folder and enables Button1. On
''' "Next", the register panel moves to the configure panel's spot and Button2 is disabled. On
''' "Finish", the grammar is written, the first-time flag is cleared, the preference is updated and
''' the form closes. Button2 follows the same path after an OK/Cancel warning.
''' </summary>
Public Class frmFirstTime
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim choice As Integer
        Dim msg As String

        msg = "Warning: Continuing without setting up a speech profile" & vbCrLf
        msg = msg & "will cause undesired operation. If you have already" & vbCrLf
        msg = msg & "set up your speech profile then click 'OK'. Otherwise," & vbCrLf
        msg = msg & "click 'Cancel'"
        ' MsgBox returns a MsgBoxResult, so Cancel leaves the wizard exactly as it was and nothing
        ' is written.
        choice = MsgBox(msg, MsgBoxStyle.OKCancel, "Warning")

        If choice = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If Button1.Text = "Next" Then
            pnlRegister.Location = pnlConfigure.Location
            pnlConfigure.Visible = False

            Button1.Text = "Finish"
            Button1.Enabled = True
            Button2.Enabled = False
            Exit Sub
        Else
            writeGrammar(pVariables.get_MediaPlayer, getNickname)
            ' The flag is cleared only after the grammar is written.
            setFirstTime(False) : updateAIEKONpref()

            Me.Close()
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If Button1.Text = "Next" Then
            pnlRegister.Location = pnlConfigure.Location
            pnlConfigure.Visible = False

            Button1.Text = "Finish"
            Button1.Enabled = True
            Button2.Enabled = False
            Exit Sub
        Else
            writeGrammar(pVariables.get_MediaPlayer, getNickname)
            setFirstTime(False) : updateAIEKONpref()
            Me.Close()
        End If

    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor.example")
    End Sub

    Private Sub lnkSystem_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSystem.LinkClicked
        ' Button1 is enabled here, after the speech control panel opens.
        Dim ctlPanl As Shell32.Shell = New Shell32.ShellClass
        ctlPanl.ControlPanelItem(Application.StartupPath & "\sapi.cpl")
        ctlPanl = Nothing

        Button1.Enabled = True

    End Sub


    Private Sub frmFirstTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Focus()
    End Sub
End Class
