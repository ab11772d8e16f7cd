Partial Class frmSounds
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

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tvSounds As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbComp As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAlex As System.Windows.Forms.RadioButton
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents rbButter As System.Windows.Forms.RadioButton
    Friend WithEvents imgList As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tvSounds = New System.Windows.Forms.TreeView
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPlay = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rbButter = New System.Windows.Forms.RadioButton
        Me.rbAlex = New System.Windows.Forms.RadioButton
        Me.rbComp = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgList.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.imgList.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'tvSounds
        '
        Me.tvSounds.HideSelection = False
        Me.tvSounds.ImageIndex = 1
        Me.tvSounds.ImageList = Me.imgList
        Me.tvSounds.Location = New System.Drawing.Point(8, 56)
        Me.tvSounds.Name = "tvSounds"
        Me.tvSounds.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Hello", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Goodbye", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Song Not Found", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Song Found", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Okay", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Error", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Settings Changed", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Speech Enabled", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Speech Disabled", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Playing", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Stopped", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Next", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Previous", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)}), New System.Windows.Forms.TreeNode("Paused", 1, 1, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Formal", 1, 1), New System.Windows.Forms.TreeNode("Casual", 1, 1)})})
        Me.tvSounds.SelectedImageIndex = 1
        Me.tvSounds.Size = New System.Drawing.Size(200, 224)
        Me.tvSounds.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.tvSounds, Me.cmdPlay})
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 320)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Events"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 40)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Double-click an event to turn its sound on or off, then double-click Formal or Casual."
        '
        'cmdPlay
        '
        Me.cmdPlay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdPlay.Location = New System.Drawing.Point(8, 288)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.TabIndex = 2
        Me.cmdPlay.Text = "Play"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.rbButter, Me.rbAlex, Me.rbComp})
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(232, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(160, 152)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Voice"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 40)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Choose the voice that speaks the events."
        '
        'rbButter
        '
        Me.rbButter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbButter.Location = New System.Drawing.Point(16, 56)
        Me.rbButter.Name = "rbButter"
        Me.rbButter.Size = New System.Drawing.Size(128, 24)
        Me.rbButter.TabIndex = 1
        Me.rbButter.Text = "Buttercup"
        '
        'rbAlex
        '
        Me.rbAlex.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbAlex.Location = New System.Drawing.Point(16, 88)
        Me.rbAlex.Name = "rbAlex"
        Me.rbAlex.Size = New System.Drawing.Size(128, 24)
        Me.rbAlex.TabIndex = 2
        Me.rbAlex.Text = "Alex"
        '
        'rbComp
        '
        Me.rbComp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbComp.Location = New System.Drawing.Point(16, 120)
        Me.rbComp.Name = "rbComp"
        Me.rbComp.Size = New System.Drawing.Size(128, 24)
        Me.rbComp.TabIndex = 3
        Me.rbComp.Text = "Computer"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(232, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(72, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(320, 304)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(72, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'frmSounds
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(400, 336)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOK, Me.GroupBox2, Me.GroupBox1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmSounds"
        Me.ShowInTaskbar = False
        Me.Text = "Sounds"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
