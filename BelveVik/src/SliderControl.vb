Imports System.Windows.Forms

''' <summary>
''' Seek bar: a timer moves sliderBar to the linked player's position, and clicking or dragging
''' sets that position.
''' </summary>
Public Class SliderControl
	Inherits System.Windows.Forms.UserControl

	Private vMax As Double
	Private vMin As Double
	Private vInterval As Integer
	Private sValue As Double
	Private sValueMax As Double
	Private pMediaPlayer As AxWMPLib.AxWindowsMediaPlayer
	Private xPos As Integer
	Private xMove As Double
	Private DragMove As Boolean
	' Where the pointer pressed the bar, in the bar's own coordinates.
	Private pX As Single

	Private Sub sliderBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sliderBox.MouseDown
		' A click puts the bar at the pointer, and its share of the free track becomes that
		' share of vMax. With sliderBox 300 wide and the bar 20 wide, Left 140 gives 140 / 280
		' = 0.5 of the duration. Past the free track the bar stops at its end.
		sliderBar.Left = e.X
		If sliderBar.Left > sliderBox.Width - sliderBar.Width Then sliderBar.Left = sliderBox.Width - sliderBar.Width
		' Change the physical position
		pMediaPlayer.controls.currentPosition = (sliderBar.Left / (sliderBox.Width - sliderBar.Width)) * vMax

	End Sub

	Private Sub changePosition()
		On Error GoTo Err_Handler
		' Any error in setting the position is reported as an invalid LinkedMediaPlayer.
		pMediaPlayer.controls.currentPosition = sValue
		Exit Sub
Err_Handler:
		MsgBox("The property LinkedMediaPlayer is invalid")
	End Sub

	Private Sub sliderBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sliderBox.MouseMove
		xPos = e.X
	End Sub

#Region "Property Procedure"

	Public Property Min() As Double
		Get
			Min = vMin
		End Get

		Set(ByVal Value As Double)
			vMin = Value
		End Set
	End Property

	Public Property Max() As Double
		Get
			Max = vMax
		End Get

		Set(ByVal Value As Double)
			vMax = Value
		End Set
	End Property

	''' <summary>
	''' The tick period of the position timer, in milliseconds.
	''' </summary>
	Public Property Interval() As Integer
		Get
			Interval = Timer.Interval
		End Get

		Set(ByVal Value As Integer)
			Timer.Interval = Value
		End Set
	End Property

	Public Property Value() As Double
		Get
			Value = sValue
		End Get

		Set(ByVal Value As Double)
			sValue = Value
		End Set
	End Property

	Public Property ValueMax() As Long
		Get
			ValueMax = sValueMax
		End Get

		Set(ByVal Value As Long)
			sValueMax = Value
		End Set
	End Property

	Public Property LinkedMediaPlayer() As AxWMPLib.AxWindowsMediaPlayer
		Get
			LinkedMediaPlayer = pMediaPlayer
		End Get

		Set(ByVal Value As AxWMPLib.AxWindowsMediaPlayer)
			pMediaPlayer = Value
		End Set
	End Property

#End Region

	Public Sub eventStart()
		On Error GoTo Err_Handler
		' Pixels per second of media. With sliderBox 400 wide, the bar 20 wide and a
		' duration of 190, xMove is 2.
		vMax = pMediaPlayer.currentMedia.duration
		vMin = 0

		' Calibration of position
		' sliderBox.Width - sliderBar.Width = the max length of the slider, as the mouse handlers take it
		' media.duration = number of maximum value
		xMove = (sliderBox.Width - sliderBar.Width) / pMediaPlayer.currentMedia.duration
		Timer.Start()
		Exit Sub
Err_Handler:
		' If the media can't be read, a zero scale keeps the bar at the left edge while the
		' timer still runs.
		xMove = 0
		Timer.Start()
		Refresh()
	End Sub

	''' <summary>
	''' Stop returns the bar to the start; pause leaves it where it is.
	''' </summary>
	Public Sub eventStop()
		sliderBar.Left = 0
		Timer.Stop()
		Refresh()
	End Sub

	Public Sub eventPause()
		Timer.Stop()
		Refresh()
	End Sub

	Private Sub UserControl_Resize()
		sliderBox.Width = Me.Width - 180
		sliderBox.Left = 0
		Refresh()
	End Sub

	Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
		' A zero duration makes the scale infinite, so the tick is skipped rather than setting
		' Left from it. A bar held by the pointer stays where it is held.
		If Double.IsInfinity(xMove) = True Or DragMove = True Then Exit Sub
		sliderBar.Left = pMediaPlayer.controls.currentPosition * xMove
		Refresh()
	End Sub

	Private Sub SliderControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Timer.Enabled = True
	End Sub

	Private Sub sliderBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sliderBar.MouseUp
		DragMove = False
		' Clamp to the track before converting, so the position stays between 0 and vMax.
		If sliderBar.Left < 0 Then sliderBar.Left = 0
		If sliderBar.Left > sliderBox.Width - sliderBar.Width Then sliderBar.Left = sliderBox.Width - sliderBar.Width
		pMediaPlayer.controls.currentPosition = (sliderBar.Left / (sliderBox.Width - sliderBar.Width)) * vMax
	End Sub

	Private Sub sliderBar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sliderBar.MouseMove
		If DragMove = True Then
			' The clamp runs before the step, so the bar can pass an end during a drag;
			' MouseUp clamps it again.
			If sliderBar.Left < 1 Then sliderBar.Left = 0
			If sliderBar.Left > sliderBox.Width - sliderBar.Width - 1 Then sliderBar.Left = sliderBox.Width - sliderBar.Width
			sliderBar.Left = sliderBar.Left + (e.X - pX)
		End If
	End Sub

	Private Sub sliderBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sliderBar.MouseDown
		DragMove = True
		pX = e.X
	End Sub
End Class
