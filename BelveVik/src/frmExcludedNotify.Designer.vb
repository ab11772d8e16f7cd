<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcludedNotify
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.ckSuppress = New System.Windows.Forms.CheckBox
        Me.cmdViewList = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 72)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Some of your media is left out of speech recognition: its name holds characters that speech recognition cannot use or is too long, or it has no artist or genre. Click View List to see and edit it."
        '
        'ckSuppress
        '
        Me.ckSuppress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ckSuppress.Location = New System.Drawing.Point(16, 96)
        Me.ckSuppress.Name = "ckSuppress"
        Me.ckSuppress.Size = New System.Drawing.Size(288, 24)
        Me.ckSuppress.TabIndex = 1
        Me.ckSuppress.Text = "Don't show this again"
        '
        'cmdViewList
        '
        Me.cmdViewList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdViewList.Location = New System.Drawing.Point(144, 128)
        Me.cmdViewList.Name = "cmdViewList"
        Me.cmdViewList.Size = New System.Drawing.Size(80, 23)
        Me.cmdViewList.TabIndex = 2
        Me.cmdViewList.Text = "View List"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(232, 128)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(72, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'frmExcludedNotify
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(320, 164)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ckSuppress, Me.cmdViewList, Me.cmdOK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExcludedNotify"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Excluded Media"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckSuppress As System.Windows.Forms.CheckBox
    Friend WithEvents cmdViewList As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
