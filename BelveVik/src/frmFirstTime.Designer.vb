<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFirstTime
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pnlConfigure = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkSystem = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlRegister = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.pnlConfigure.SuspendLayout()
        Me.pnlRegister.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.SteelBlue
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(112, 272)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'pnlConfigure
        '
        Me.pnlConfigure.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.Label2, Me.lnkSystem, Me.Label3})
        Me.pnlConfigure.Location = New System.Drawing.Point(120, 8)
        Me.pnlConfigure.Name = "pnlConfigure"
        Me.pnlConfigure.Size = New System.Drawing.Size(304, 224)
        Me.pnlConfigure.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Set up a speech profile"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(288, 72)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "The player is operated by your voice. Before you use it, set up a speech profile in the speech settings and train it, so that speech recognition understands your voice."
        '
        'lnkSystem
        '
        Me.lnkSystem.Location = New System.Drawing.Point(8, 120)
        Me.lnkSystem.Name = "lnkSystem"
        Me.lnkSystem.Size = New System.Drawing.Size(288, 24)
        Me.lnkSystem.TabIndex = 2
        Me.lnkSystem.TabStop = True
        Me.lnkSystem.Text = "Open the speech settings"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(288, 64)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "When the profile is set up, click Next. If you have already set up a speech profile, click Skip."
        '
        'pnlRegister
        '
        Me.pnlRegister.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label5, Me.Label6, Me.lnkWebsite})
        Me.pnlRegister.Location = New System.Drawing.Point(120, 8)
        Me.pnlRegister.Name = "pnlRegister"
        Me.pnlRegister.Size = New System.Drawing.Size(304, 224)
        Me.pnlRegister.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(288, 24)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Ready to start"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(288, 72)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Click Finish to build the speech grammar from your media library and start the player. This may take several minutes."
        '
        'lnkWebsite
        '
        Me.lnkWebsite.Location = New System.Drawing.Point(8, 120)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(288, 24)
        Me.lnkWebsite.TabIndex = 2
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "Visit the website"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(264, 240)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Next"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(344, 240)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "Skip"
        '
        'frmFirstTime
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 272)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlConfigure, Me.pnlRegister, Me.Button1, Me.Button2, Me.PictureBox1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFirstTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome"
        Me.pnlConfigure.ResumeLayout(False)
        Me.pnlRegister.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lnkSystem As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlRegister As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlConfigure As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
