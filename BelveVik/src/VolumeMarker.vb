''' <summary>
''' Shows the linked player's volume as a bar position, at 1.25 volume per pixel, so Left 80 means
''' 100. Clicking the control or dragging the bar writes the player's volume, passes it to
''' pVariables.set_VolumeLevel and raises valueChanged. changeVolume moves the bar from code.
''' LinkedMediaPlayer must be set before open or any mouse handler runs.
''' </summary>
Public Class VolumeMarker
    Inherits System.Windows.Forms.UserControl

    'set the control : mediaPlayer
    Private pMediaPlayer As AxWMPLib.AxWindowsMediaPlayer
    ''' <summary>
    ''' Set only by changeVolume, so getVolume does not reflect clicks or drags.
    ''' </summary>
    Private pVolume As Double

    'moving volume check
    Private dragMove As Boolean
    ' Where the pointer pressed the bar, in the bar's own coordinates.
    Private pX As Single

    Public Event valueChanged()

    Public Property LinkedMediaPlayer() As AxWMPLib.AxWindowsMediaPlayer
        Get
            LinkedMediaPlayer = pMediaPlayer
        End Get
        Set(ByVal Value As AxWMPLib.AxWindowsMediaPlayer)
            pMediaPlayer = Value
        End Set
    End Property

    Public Sub open()
        ' A volume of 50 puts Left at 40.
        VolumeBar.Left = pMediaPlayer.settings.volume / 1.25
    End Sub

    Private Sub VolumeMarker_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Clicks up to 79 map directly, so 79 gives 98.75; further right pins the bar at its end
        ' and sets full volume.
        If e.X <= 79 Then
            VolumeBar.Left = e.X
            pMediaPlayer.settings.volume = e.X * 1.25
            pVariables.set_VolumeLevel(e.X * 1.25)
        Else
            VolumeBar.Left = 88 - VolumeBar.Width
            pMediaPlayer.settings.volume = 100
            pVariables.set_VolumeLevel(100)
        End If
        RaiseEvent valueChanged()
    End Sub

    Private Sub VolumeMarker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Left 40 is the position for volume 50, shown until open reads the player.
        VolumeBar.Left = 40
    End Sub

    Public Sub changeVolume(ByVal value As Double)
        ' A value of 110 gives 88, past 87, so the bar is pinned at its end; the player's own
        ' volume is not changed here.
        If value / 1.25 > 87 Then
            VolumeBar.Left = 88 - VolumeBar.Width
        Else
            VolumeBar.Left = value / 1.25
        End If
        pVariables.set_VolumeLevel(value)
        pVolume = value
    End Sub

    Public Function getVolume() As Double
        Return pVolume
    End Function

    Private Sub VolumeMarker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' A click on the control raises the event again after MouseDown has raised it.
        RaiseEvent valueChanged()
    End Sub

    Private Sub VolumeBar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VolumeBar.MouseMove
        If dragMove = True Then
            If VolumeBar.Left < 1 Then VolumeBar.Left = 0
            If VolumeBar.Left > 88 - VolumeBar.Width Then VolumeBar.Left = 88 - VolumeBar.Width
            ' The bar follows the pointer's offset from where it was pressed; clamping runs before
            ' the move, so the bar can pass the ends until MouseUp.
            VolumeBar.Left = VolumeBar.Left + (e.X - pX)
        End If
    End Sub

    Private Sub VolumeBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VolumeBar.MouseDown
        dragMove = True
        pX = e.X
    End Sub

    Private Sub VolumeBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles VolumeBar.MouseUp
        If VolumeBar.Left < 1 Then VolumeBar.Left = 0
        If VolumeBar.Left > 88 - VolumeBar.Width Then
            VolumeBar.Left = 88 - VolumeBar.Width
            pMediaPlayer.settings.volume = 100
            pVariables.set_VolumeLevel(100)
            dragMove = False
        Else
            ' Volume comes from the bar's centre: Left 30 with width 8 gives (30 + 4) * 1.25 =
            ' 42.5.
            pMediaPlayer.settings.volume = ((VolumeBar.Left + VolumeBar.Width / 2) * 1.25)
            pVariables.set_VolumeLevel(((VolumeBar.Left + VolumeBar.Width / 2) * 1.25))
            dragMove = False
        End If
        ' As after a click, the main window saves the new volume on exit.
        RaiseEvent valueChanged()
    End Sub
End Class
