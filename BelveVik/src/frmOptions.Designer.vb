<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOptions))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.tabs = New System.Windows.Forms.TabControl
        Me.tbGeneral = New System.Windows.Forms.TabPage
        Me.cmdHelpNick = New System.Windows.Forms.Button
        Me.ckNickName = New System.Windows.Forms.CheckBox
        Me.cboTrans = New System.Windows.Forms.ComboBox
        Me.ckOpacity = New System.Windows.Forms.CheckBox
        Me.chkFullScreen = New System.Windows.Forms.CheckBox
        Me.tbSpeech = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSounds = New System.Windows.Forms.Button
        Me.cmdHelpCmdStr = New System.Windows.Forms.Button
        Me.txtCommand = New System.Windows.Forms.TextBox
        Me.ckCmdString = New System.Windows.Forms.CheckBox
        Me.ckAudioReco = New System.Windows.Forms.CheckBox
        Me.ckVisualReco = New System.Windows.Forms.CheckBox
        Me.tbAdvanced = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.ckDebugMenu = New System.Windows.Forms.CheckBox
        Me.tabs.SuspendLayout()
        Me.tbGeneral.SuspendLayout()
        Me.tbSpeech.SuspendLayout()
        Me.tbAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Location = New System.Drawing.Point(224, 240)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Location = New System.Drawing.Point(296, 240)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'tabs
        '
        Me.tabs.Controls.AddRange(New System.Windows.Forms.Control() {Me.tbGeneral, Me.tbSpeech, Me.tbAdvanced})
        Me.tabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabs.Location = New System.Drawing.Point(8, 8)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(352, 224)
        Me.tabs.TabIndex = 9
        '
        'tbGeneral
        '
        Me.tbGeneral.BackColor = System.Drawing.Color.White
        Me.tbGeneral.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdHelpNick, Me.ckNickName, Me.cboTrans, Me.ckOpacity, Me.chkFullScreen})
        Me.tbGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tbGeneral.Name = "tbGeneral"
        Me.tbGeneral.Size = New System.Drawing.Size(344, 198)
        Me.tbGeneral.TabIndex = 0
        Me.tbGeneral.Text = "General"
        '
        'cmdHelpNick
        '
        Me.cmdHelpNick.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelpNick.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHelpNick.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelpNick.ForeColor = System.Drawing.Color.Black
        Me.cmdHelpNick.Location = New System.Drawing.Point(280, 128)
        Me.cmdHelpNick.Name = "cmdHelpNick"
        Me.cmdHelpNick.Size = New System.Drawing.Size(24, 24)
        Me.cmdHelpNick.TabIndex = 15
        Me.cmdHelpNick.Text = "?"
        '
        'ckNickName
        '
        Me.ckNickName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ckNickName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckNickName.ForeColor = System.Drawing.Color.Black
        Me.ckNickName.Location = New System.Drawing.Point(40, 136)
        Me.ckNickName.Name = "ckNickName"
        Me.ckNickName.Size = New System.Drawing.Size(224, 24)
        Me.ckNickName.TabIndex = 14
        Me.ckNickName.Text = "Use Nick Names When Available"
        '
        'cboTrans
        '
        Me.cboTrans.Enabled = False
        Me.cboTrans.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTrans.Items.AddRange(New Object() {"0% - Not See-Thru", "10% Transparent", "20% Transparent", "30% Transparent", "40% Transparent", "50% Transparent", "60% Transparent"})
        Me.cboTrans.Location = New System.Drawing.Point(40, 96)
        Me.cboTrans.Name = "cboTrans"
        Me.cboTrans.Size = New System.Drawing.Size(144, 24)
        Me.cboTrans.TabIndex = 13
        Me.cboTrans.Text = "Select Tranparency"
        '
        'ckOpacity
        '
        Me.ckOpacity.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ckOpacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckOpacity.ForeColor = System.Drawing.Color.Black
        Me.ckOpacity.Location = New System.Drawing.Point(40, 64)
        Me.ckOpacity.Name = "ckOpacity"
        Me.ckOpacity.Size = New System.Drawing.Size(168, 24)
        Me.ckOpacity.TabIndex = 12
        Me.ckOpacity.Text = "Use Transparent Effect"
        '
        'chkFullScreen
        '
        Me.chkFullScreen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.chkFullScreen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFullScreen.ForeColor = System.Drawing.Color.Black
        Me.chkFullScreen.Location = New System.Drawing.Point(40, 32)
        Me.chkFullScreen.Name = "chkFullScreen"
        Me.chkFullScreen.Size = New System.Drawing.Size(184, 24)
        Me.chkFullScreen.TabIndex = 11
        Me.chkFullScreen.Text = "Full Screen on Playback"
        '
        'tbSpeech
        '
        Me.tbSpeech.BackColor = System.Drawing.Color.White
        Me.tbSpeech.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cmdSounds, Me.cmdHelpCmdStr, Me.txtCommand, Me.ckCmdString, Me.ckAudioReco, Me.ckVisualReco})
        Me.tbSpeech.Location = New System.Drawing.Point(4, 22)
        Me.tbSpeech.Name = "tbSpeech"
        Me.tbSpeech.Size = New System.Drawing.Size(344, 198)
        Me.tbSpeech.TabIndex = 1
        Me.tbSpeech.Text = "Speech"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 32)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Following options will not take affect until next load."
        '
        'cmdSounds
        '
        Me.cmdSounds.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSounds.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSounds.ForeColor = System.Drawing.Color.Black
        Me.cmdSounds.Location = New System.Drawing.Point(312, 64)
        Me.cmdSounds.Name = "cmdSounds"
        Me.cmdSounds.Size = New System.Drawing.Size(24, 24)
        Me.cmdSounds.TabIndex = 11
        Me.cmdSounds.Text = ">"
        '
        'cmdHelpCmdStr
        '
        Me.cmdHelpCmdStr.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelpCmdStr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHelpCmdStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelpCmdStr.ForeColor = System.Drawing.Color.Black
        Me.cmdHelpCmdStr.Location = New System.Drawing.Point(312, 128)
        Me.cmdHelpCmdStr.Name = "cmdHelpCmdStr"
        Me.cmdHelpCmdStr.Size = New System.Drawing.Size(24, 24)
        Me.cmdHelpCmdStr.TabIndex = 10
        Me.cmdHelpCmdStr.Text = "?"
        '
        'txtCommand
        '
        Me.txtCommand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCommand.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCommand.Location = New System.Drawing.Point(40, 152)
        Me.txtCommand.Name = "txtCommand"
        Me.txtCommand.Size = New System.Drawing.Size(128, 22)
        Me.txtCommand.TabIndex = 9
        Me.txtCommand.Text = ""
        '
        'ckCmdString
        '
        Me.ckCmdString.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ckCmdString.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckCmdString.ForeColor = System.Drawing.Color.Black
        Me.ckCmdString.Location = New System.Drawing.Point(24, 128)
        Me.ckCmdString.Name = "ckCmdString"
        Me.ckCmdString.Size = New System.Drawing.Size(232, 24)
        Me.ckCmdString.TabIndex = 8
        Me.ckCmdString.Text = "Use A Command String"
        '
        'ckAudioReco
        '
        Me.ckAudioReco.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ckAudioReco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckAudioReco.ForeColor = System.Drawing.Color.Black
        Me.ckAudioReco.Location = New System.Drawing.Point(24, 64)
        Me.ckAudioReco.Name = "ckAudioReco"
        Me.ckAudioReco.Size = New System.Drawing.Size(280, 24)
        Me.ckAudioReco.TabIndex = 7
        Me.ckAudioReco.Text = "Play An Audio Recognition Of What Is Said"
        '
        'ckVisualReco
        '
        Me.ckVisualReco.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ckVisualReco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckVisualReco.ForeColor = System.Drawing.Color.Black
        Me.ckVisualReco.Location = New System.Drawing.Point(24, 96)
        Me.ckVisualReco.Name = "ckVisualReco"
        Me.ckVisualReco.Size = New System.Drawing.Size(280, 24)
        Me.ckVisualReco.TabIndex = 6
        Me.ckVisualReco.Text = "Show A Visual Recognition Of What Is Said"
        '
        'tbAdvanced
        '
        Me.tbAdvanced.BackColor = System.Drawing.Color.White
        Me.tbAdvanced.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.ckDebugMenu})
        Me.tbAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tbAdvanced.Name = "tbAdvanced"
        Me.tbAdvanced.Size = New System.Drawing.Size(344, 198)
        Me.tbAdvanced.TabIndex = 2
        Me.tbAdvanced.Text = "Advanced"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 32)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Shows advanced options available to the user."
        '
        'ckDebugMenu
        '
        Me.ckDebugMenu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ckDebugMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckDebugMenu.Location = New System.Drawing.Point(24, 72)
        Me.ckDebugMenu.Name = "ckDebugMenu"
        Me.ckDebugMenu.Size = New System.Drawing.Size(160, 24)
        Me.ckDebugMenu.TabIndex = 0
        Me.ckDebugMenu.Text = "Show Debug Menu"
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 272)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tabs, Me.cmdCancel, Me.cmdOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.Text = "Options"
        Me.tabs.ResumeLayout(False)
        Me.tbGeneral.ResumeLayout(False)
        Me.tbSpeech.ResumeLayout(False)
        Me.tbAdvanced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabs As System.Windows.Forms.TabControl
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents tbGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tbSpeech As System.Windows.Forms.TabPage
    Friend WithEvents tbAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents cmdHelpNick As System.Windows.Forms.Button
    Friend WithEvents ckNickName As System.Windows.Forms.CheckBox
    Friend WithEvents cboTrans As System.Windows.Forms.ComboBox
    Friend WithEvents ckDebugMenu As System.Windows.Forms.CheckBox
    Friend WithEvents ckOpacity As System.Windows.Forms.CheckBox
    Friend WithEvents chkFullScreen As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSounds As System.Windows.Forms.Button
    Friend WithEvents ckVisualReco As System.Windows.Forms.CheckBox
    Friend WithEvents cmdHelpCmdStr As System.Windows.Forms.Button
    Friend WithEvents txtCommand As System.Windows.Forms.TextBox
    Friend WithEvents ckCmdString As System.Windows.Forms.CheckBox
    Friend WithEvents ckAudioReco As System.Windows.Forms.CheckBox
End Class
