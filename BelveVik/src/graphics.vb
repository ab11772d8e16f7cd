' Animates a form opening by growing its height from zero to a target height around a fixed
' vertical center. openForm stores the form, target size and center in module fields and grows the
' height in a blocking loop. It then starts a 10 ms timer whose Tick handler applies the same
' step, keeps the form centered and stops once the target height is reached.
Imports System.Windows.Forms
Imports System.Drawing

Module graphics

    Dim WithEvents tmr As Timer
    Dim frmControl As Form
    Dim frmSize As Size
    Dim frmLocation As Point

    Dim growthStep As Integer

    Public Sub openForm(ByVal formControl As Form, ByVal formSize As Size, ByVal formLocation As Point)
        growthStep = 1

        frmControl = formControl
        frmSize = formSize
        frmLocation = formLocation

        Dim formSizeZero As Size

        formSizeZero.Height = 0

        frmControl.Size = formSizeZero

        ' Moves the stored Y to the vertical center of the target area. With Y 100 and height 200
        ' the center is 200, so at height 50 the top becomes 200 - 25 = 175.
        frmLocation.Y = frmLocation.Y + frmSize.Height / 2

        frmControl.Top = frmLocation.Y
        frmControl.Left = frmLocation.X
        frmControl.Width = frmSize.Width

        Dim i As Integer
        While frmControl.Height < frmSize.Height

            If (frmControl.Height + growthStep) > frmSize.Height Then
                frmControl.Height = frmSize.Height
            End If

            frmControl.Height = frmControl.Height + growthStep
            frmControl.Top = frmLocation.Y - frmControl.Height / 2

            'pause
            For i = 0 To 3000
            Next

        End While

        tmr = New Timer
        tmr.Interval = 10
        tmr.Enabled = True

    End Sub

    Public Sub tmr_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr.Tick

        If (frmControl.Height + growthStep) > frmSize.Height Then
            frmControl.Height = frmSize.Height
        Else
            frmControl.Height = frmControl.Height + growthStep
        End If
        frmControl.Top = frmLocation.Y - frmControl.Height / 2

        If frmControl.Height >= frmSize.Height Then

            tmr.Stop()

        End If

    End Sub


End Module
