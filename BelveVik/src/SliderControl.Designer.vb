Partial Class SliderControl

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
		Me.components = New System.ComponentModel.Container
		Me.sliderBar = New System.Windows.Forms.PictureBox
		Me.sliderBox = New System.Windows.Forms.PictureBox
		Me.Timer = New System.Windows.Forms.Timer(Me.components)
		Me.SuspendLayout()
		'
		'sliderBar
		'
		Me.sliderBar.BackColor = System.Drawing.Color.Silver
		Me.sliderBar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sliderBar.Location = New System.Drawing.Point(0, 0)
		Me.sliderBar.Name = "sliderBar"
		Me.sliderBar.Size = New System.Drawing.Size(8, 16)
		Me.sliderBar.TabIndex = 0
		Me.sliderBar.TabStop = False
		'
		'sliderBox
		'
		Me.sliderBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.sliderBox.BackColor = System.Drawing.Color.DimGray
		Me.sliderBox.Location = New System.Drawing.Point(0, 0)
		Me.sliderBox.Name = "sliderBox"
		Me.sliderBox.Size = New System.Drawing.Size(300, 16)
		Me.sliderBox.TabIndex = 1
		Me.sliderBox.TabStop = False
		'
		'Timer
		'
		Me.Timer.Interval = 250
		'
		'SliderControl
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.sliderBar, Me.sliderBox})
		Me.Name = "SliderControl"
		Me.Size = New System.Drawing.Size(300, 16)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents sliderBar As System.Windows.Forms.PictureBox
	Friend WithEvents Timer As System.Windows.Forms.Timer
	Friend WithEvents sliderBox As System.Windows.Forms.PictureBox

End Class
