<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmEditInfomation
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEditInfomation))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.genreStatus = New System.Windows.Forms.Label()
        Me.lblGenre = New System.Windows.Forms.Label()
        Me.txtGenre = New System.Windows.Forms.TextBox()
        Me.artistStatus = New System.Windows.Forms.Label()
        Me.nicknameStatus = New System.Windows.Forms.Label()
        Me.titleStatus = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblAlbum = New System.Windows.Forms.Label()
        Me.txtAlbum = New System.Windows.Forms.TextBox()
        Me.lblArtist = New System.Windows.Forms.Label()
        Me.lblNickName = New System.Windows.Forms.Label()
        Me.txtNickName = New System.Windows.Forms.TextBox()
        Me.txtArtist = New System.Windows.Forms.TextBox()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(8, 280)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(64, 24)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(160, 280)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(64, 23)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.genreStatus, Me.lblGenre, Me.txtGenre, Me.artistStatus, Me.nicknameStatus, Me.titleStatus, Me.lblTitle, Me.lblAlbum, Me.txtAlbum, Me.lblArtist, Me.lblNickName, Me.txtNickName, Me.txtArtist, Me.txtTitle})
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 264)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        '
        'genreStatus
        '
        Me.genreStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.genreStatus.Location = New System.Drawing.Point(72, 168)
        Me.genreStatus.Name = "genreStatus"
        Me.genreStatus.Size = New System.Drawing.Size(120, 16)
        Me.genreStatus.TabIndex = 29
        Me.genreStatus.Text = "Label1"
        Me.genreStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.genreStatus.Visible = False
        '
        'lblGenre
        '
        Me.lblGenre.BackColor = System.Drawing.Color.Transparent
        Me.lblGenre.ForeColor = System.Drawing.Color.Black
        Me.lblGenre.Location = New System.Drawing.Point(16, 168)
        Me.lblGenre.Name = "lblGenre"
        Me.lblGenre.Size = New System.Drawing.Size(40, 16)
        Me.lblGenre.TabIndex = 28
        Me.lblGenre.Text = "Genre:"
        '
        'txtGenre
        '
        Me.txtGenre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGenre.Location = New System.Drawing.Point(16, 184)
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.Size = New System.Drawing.Size(176, 20)
        Me.txtGenre.TabIndex = 11
        Me.txtGenre.Text = ""
        '
        'artistStatus
        '
        Me.artistStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artistStatus.Location = New System.Drawing.Point(72, 120)
        Me.artistStatus.Name = "artistStatus"
        Me.artistStatus.Size = New System.Drawing.Size(120, 16)
        Me.artistStatus.TabIndex = 24
        Me.artistStatus.Text = "Label1"
        Me.artistStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.artistStatus.Visible = False
        '
        'nicknameStatus
        '
        Me.nicknameStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nicknameStatus.Location = New System.Drawing.Point(88, 72)
        Me.nicknameStatus.Name = "nicknameStatus"
        Me.nicknameStatus.Size = New System.Drawing.Size(104, 16)
        Me.nicknameStatus.TabIndex = 23
        Me.nicknameStatus.Text = "Label1"
        Me.nicknameStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.nicknameStatus.Visible = False
        '
        'titleStatus
        '
        Me.titleStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.titleStatus.Location = New System.Drawing.Point(72, 24)
        Me.titleStatus.Name = "titleStatus"
        Me.titleStatus.Size = New System.Drawing.Size(120, 16)
        Me.titleStatus.TabIndex = 22
        Me.titleStatus.Text = "Label1"
        Me.titleStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.titleStatus.Visible = False
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(16, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(32, 16)
        Me.lblTitle.TabIndex = 21
        Me.lblTitle.Text = "Title:"
        '
        'lblAlbum
        '
        Me.lblAlbum.BackColor = System.Drawing.Color.Transparent
        Me.lblAlbum.ForeColor = System.Drawing.Color.Black
        Me.lblAlbum.Location = New System.Drawing.Point(16, 216)
        Me.lblAlbum.Name = "lblAlbum"
        Me.lblAlbum.Size = New System.Drawing.Size(40, 16)
        Me.lblAlbum.TabIndex = 17
        Me.lblAlbum.Text = "Album:"
        '
        'txtAlbum
        '
        Me.txtAlbum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlbum.Location = New System.Drawing.Point(16, 232)
        Me.txtAlbum.Name = "txtAlbum"
        Me.txtAlbum.Size = New System.Drawing.Size(176, 20)
        Me.txtAlbum.TabIndex = 12
        Me.txtAlbum.Text = ""
        '
        'lblArtist
        '
        Me.lblArtist.BackColor = System.Drawing.Color.Transparent
        Me.lblArtist.ForeColor = System.Drawing.Color.Black
        Me.lblArtist.Location = New System.Drawing.Point(16, 120)
        Me.lblArtist.Name = "lblArtist"
        Me.lblArtist.Size = New System.Drawing.Size(32, 16)
        Me.lblArtist.TabIndex = 14
        Me.lblArtist.Text = "Artist:"
        '
        'lblNickName
        '
        Me.lblNickName.BackColor = System.Drawing.Color.Transparent
        Me.lblNickName.ForeColor = System.Drawing.Color.Black
        Me.lblNickName.Location = New System.Drawing.Point(16, 72)
        Me.lblNickName.Name = "lblNickName"
        Me.lblNickName.Size = New System.Drawing.Size(72, 16)
        Me.lblNickName.TabIndex = 13
        Me.lblNickName.Text = "Nick Name:"
        '
        'txtNickName
        '
        Me.txtNickName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNickName.Location = New System.Drawing.Point(16, 88)
        Me.txtNickName.Name = "txtNickName"
        Me.txtNickName.Size = New System.Drawing.Size(176, 20)
        Me.txtNickName.TabIndex = 9
        Me.txtNickName.Text = ""
        '
        'txtArtist
        '
        Me.txtArtist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArtist.Location = New System.Drawing.Point(16, 136)
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.Size = New System.Drawing.Size(176, 20)
        Me.txtArtist.TabIndex = 10
        Me.txtArtist.Text = ""
        '
        'txtTitle
        '
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTitle.Location = New System.Drawing.Point(16, 40)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(176, 20)
        Me.txtTitle.TabIndex = 8
        Me.txtTitle.Text = ""
        '
        'cmdHelp
        '
        Me.cmdHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdHelp.Location = New System.Drawing.Point(80, 280)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.TabIndex = 14
        Me.cmdHelp.Text = "Help"
        '
        'frmEditInfomation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(234, 312)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdHelp, Me.GroupBox1, Me.cmdCancel, Me.cmdOK})
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditInfomation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Information"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAlbum As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtGenre As System.Windows.Forms.TextBox
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents genreStatus As System.Windows.Forms.Label
    Friend WithEvents lblNickName As System.Windows.Forms.Label
    Friend WithEvents artistStatus As System.Windows.Forms.Label
    Friend WithEvents txtNickName As System.Windows.Forms.TextBox
    Friend WithEvents txtArtist As System.Windows.Forms.TextBox
    Friend WithEvents nicknameStatus As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents titleStatus As System.Windows.Forms.Label
End Class
