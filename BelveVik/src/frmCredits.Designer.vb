<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCredits
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblAbout1 = New System.Windows.Forms.Label
        Me.lblAbout2 = New System.Windows.Forms.Label
        Me.lblAbout3 = New System.Windows.Forms.Label
        Me.lblCredits = New System.Windows.Forms.Label
        Me.lblcredits2 = New System.Windows.Forms.Label
        Me.lblcredits3 = New System.Windows.Forms.Label
        Me.lblcredits4 = New System.Windows.Forms.Label
        Me.lblcredits5 = New System.Windows.Forms.Label
        Me.lblCredits6 = New System.Windows.Forms.Label
        Me.lblCredits7 = New System.Windows.Forms.Label
        Me.lblCredits8 = New System.Windows.Forms.Label
        Me.cmdCredits = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.SteelBlue
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(344, 8)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'lblAbout2
        '
        Me.lblAbout2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbout2.Location = New System.Drawing.Point(28, 24)
        Me.lblAbout2.Name = "lblAbout2"
        Me.lblAbout2.Size = New System.Drawing.Size(304, 48)
        Me.lblAbout2.TabIndex = 0
        Me.lblAbout2.Text = "Peltazo: Voice Operated Media Player"
        '
        'lblAbout1
        '
        Me.lblAbout1.Location = New System.Drawing.Point(28, 80)
        Me.lblAbout1.Name = "lblAbout1"
        Me.lblAbout1.Size = New System.Drawing.Size(304, 16)
        Me.lblAbout1.TabIndex = 1
        Me.lblAbout1.Text = "Version"
        '
        'lblAbout3
        '
        Me.lblAbout3.Location = New System.Drawing.Point(28, 104)
        Me.lblAbout3.Name = "lblAbout3"
        Me.lblAbout3.Size = New System.Drawing.Size(304, 56)
        Me.lblAbout3.TabIndex = 2
        Me.lblAbout3.Text = "Plays your music library and answers to spoken commands."
        '
        'lblCredits
        '
        Me.lblCredits.Location = New System.Drawing.Point(28, 16)
        Me.lblCredits.Name = "lblCredits"
        Me.lblCredits.Size = New System.Drawing.Size(304, 16)
        Me.lblCredits.TabIndex = 3
        Me.lblCredits.Text = "Design and programming"
        Me.lblCredits.Visible = False
        '
        'lblcredits2
        '
        Me.lblcredits2.Location = New System.Drawing.Point(28, 36)
        Me.lblcredits2.Name = "lblcredits2"
        Me.lblcredits2.Size = New System.Drawing.Size(304, 16)
        Me.lblcredits2.TabIndex = 4
        Me.lblcredits2.Text = "Speech recognition: Microsoft Speech API"
        Me.lblcredits2.Visible = False
        '
        'lblcredits3
        '
        Me.lblcredits3.Location = New System.Drawing.Point(28, 56)
        Me.lblcredits3.Name = "lblcredits3"
        Me.lblcredits3.Size = New System.Drawing.Size(304, 16)
        Me.lblcredits3.TabIndex = 5
        Me.lblcredits3.Text = "Computer voice: Microsoft Speech API text-to-speech"
        Me.lblcredits3.Visible = False
        '
        'lblcredits4
        '
        Me.lblcredits4.Location = New System.Drawing.Point(28, 76)
        Me.lblcredits4.Name = "lblcredits4"
        Me.lblcredits4.Size = New System.Drawing.Size(304, 16)
        Me.lblcredits4.TabIndex = 6
        Me.lblcredits4.Text = "Playback and media library: Windows Media Player control"
        Me.lblcredits4.Visible = False
        '
        'lblcredits5
        '
        Me.lblcredits5.Location = New System.Drawing.Point(28, 96)
        Me.lblcredits5.Name = "lblcredits5"
        Me.lblcredits5.Size = New System.Drawing.Size(304, 16)
        Me.lblcredits5.TabIndex = 7
        Me.lblcredits5.Text = "Recorded voices: Buttercup and Alex"
        Me.lblcredits5.Visible = False
        '
        'lblCredits6
        '
        Me.lblCredits6.Location = New System.Drawing.Point(28, 116)
        Me.lblCredits6.Name = "lblCredits6"
        Me.lblCredits6.Size = New System.Drawing.Size(304, 16)
        Me.lblCredits6.TabIndex = 8
        Me.lblCredits6.Text = "Speech grammar: built from your media library"
        Me.lblCredits6.Visible = False
        '
        'lblCredits7
        '
        Me.lblCredits7.Location = New System.Drawing.Point(28, 136)
        Me.lblCredits7.Name = "lblCredits7"
        Me.lblCredits7.Size = New System.Drawing.Size(304, 16)
        Me.lblCredits7.TabIndex = 9
        Me.lblCredits7.Text = "Interface: Windows Forms"
        Me.lblCredits7.Visible = False
        '
        'lblCredits8
        '
        Me.lblCredits8.Location = New System.Drawing.Point(28, 156)
        Me.lblCredits8.Name = "lblCredits8"
        Me.lblCredits8.Size = New System.Drawing.Size(304, 16)
        Me.lblCredits8.TabIndex = 10
        Me.lblCredits8.Text = "Thanks to everyone who tried it out."
        Me.lblCredits8.Visible = False
        '
        'cmdCredits
        '
        Me.cmdCredits.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCredits.Location = New System.Drawing.Point(176, 184)
        Me.cmdCredits.Name = "cmdCredits"
        Me.cmdCredits.TabIndex = 11
        Me.cmdCredits.Text = "Credits"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(256, 184)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        '
        'frmCredits
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(344, 216)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAbout1, Me.lblAbout2, Me.lblAbout3, Me.lblCredits, Me.lblcredits2, Me.lblcredits3, Me.lblcredits4, Me.lblcredits5, Me.lblCredits6, Me.lblCredits7, Me.lblCredits8, Me.cmdCredits, Me.cmdOK, Me.PictureBox1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCredits"
        Me.ShowInTaskbar = False
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblCredits6 As System.Windows.Forms.Label
    Friend WithEvents lblAbout1 As System.Windows.Forms.Label
    Friend WithEvents lblAbout2 As System.Windows.Forms.Label
    Friend WithEvents lblAbout3 As System.Windows.Forms.Label
    Friend WithEvents lblCredits As System.Windows.Forms.Label
    Friend WithEvents lblcredits2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblcredits3 As System.Windows.Forms.Label
    Friend WithEvents lblcredits4 As System.Windows.Forms.Label
    Friend WithEvents lblcredits5 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblCredits7 As System.Windows.Forms.Label
    Friend WithEvents lblCredits8 As System.Windows.Forms.Label
    Friend WithEvents cmdCredits As System.Windows.Forms.Button
End Class
