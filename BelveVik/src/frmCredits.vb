''' <summary>
''' Dialog that switches between an About view and a Credits view by showing one label group and
''' hiding the other. The cmdCredits caption serves as the only record of which view is showing.
''' Load takes focus and writes the application's product version into lblAbout1. OK returns focus
''' to Forms.frmPeltazo and closes.
''' </summary>
Public Class frmCredits

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        setFormFocus(Forms.frmPeltazo)
        Me.Close()
    End Sub

    Private Sub cmdCredits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCredits.Click
        ' The caption reads "Credits" while the About view is showing, so changing that text
        ' anywhere else would invert the toggle.
        If cmdCredits.Text = "Credits" Then
            lblAbout1.Visible = False
            lblAbout2.Visible = False
            lblAbout3.Visible = False

            lblCredits.Visible = True
            lblcredits2.Visible = True
            lblcredits3.Visible = True
            lblcredits4.Visible = True
            lblcredits5.Visible = True
            lblCredits6.Visible = True
            lblCredits7.Visible = True
            lblCredits8.Visible = True

            ' Every credit label's left edge is set to 28 each time the Credits view opens, and
            ' the About branch leaves these positions unchanged.
            lblCredits.Left = 28
            lblcredits2.Left = 28
            lblcredits3.Left = 28
            lblcredits4.Left = 28
            lblcredits5.Left = 28
            lblCredits6.Left = 28
            lblCredits7.Left = 28
            lblCredits8.Left = 28

            ' The caption and title swap here so the next click takes the Else branch.
            cmdCredits.Text = "About"
            Me.Text = "Credits"
        Else
            lblAbout1.Visible = True
            lblAbout2.Visible = True
            lblAbout3.Visible = True

            lblCredits.Visible = False
            lblcredits2.Visible = False
            lblcredits3.Visible = False
            lblcredits4.Visible = False
            lblcredits5.Visible = False
            lblCredits6.Visible = False
            lblCredits7.Visible = False
            lblCredits8.Visible = False

            cmdCredits.Text = "Credits"
            Me.Text = "About"
        End If
    End Sub

    Private Sub frmCredits_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setFormFocus(Me)
        lblAbout1.Text = "Version " & Application.ProductVersion.ToString
    End Sub
End Class
