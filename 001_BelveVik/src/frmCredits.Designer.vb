<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCredits
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCredits6 As System.Windows.Forms.Label
    Friend WithEvents lblAbout1 As System.Windows.Forms.Label
    Friend WithEvents lblAbout2 As System.Windows.Forms.Label
    Friend WithEvents lblAbout3 As System.Windows.Forms.Label
    Friend WithEvents lblCredits As System.Windows.Forms.Label
    Friend WithEvents lblcredits2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblcredits3 As System.Windows.Forms.Label
    Friend WithEvents lblcredits4 As System.Windows.Forms.Label
    Friend WithEvents lblcredits5 As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblCredits7 As System.Windows.Forms.Label
    Friend WithEvents lblCredits8 As System.Windows.Forms.Label
    Friend WithEvents cmdCredits As System.Windows.Forms.Button
End Class
