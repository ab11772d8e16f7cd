''' <summary>
''' Dialog that takes focus when loaded and, on OK, returns focus to Forms.frmPeltazo before closing
''' itself.
''' </summary>
Public Class frmCommands
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        setFormFocus(Forms.frmPeltazo)
        Me.Close()
    End Sub

    Private Sub frmCommands_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setFormFocus(Me)
    End Sub
End Class
