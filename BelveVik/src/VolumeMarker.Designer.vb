Partial Class VolumeMarker

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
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
        Me.VolumeBar = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'VolumeBar
        '
        Me.VolumeBar.BackColor = System.Drawing.Color.Silver
        Me.VolumeBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.VolumeBar.Location = New System.Drawing.Point(40, 0)
        Me.VolumeBar.Name = "VolumeBar"
        Me.VolumeBar.Size = New System.Drawing.Size(8, 16)
        Me.VolumeBar.TabIndex = 0
        Me.VolumeBar.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(0, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 2)
        Me.Label1.TabIndex = 1
        '
        'VolumeMarker
        '
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.VolumeBar, Me.Label1})
        Me.Name = "VolumeMarker"
        Me.Size = New System.Drawing.Size(88, 16)
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents VolumeBar As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
