Public Class frmCommands
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim x As frmPeltazoGUI = Forms.frmPeltazo

        ' setFormFocus is called on a main-window form before this dialog closes.
        setFormFocus(x)
        Me.Close()
    End Sub

    Private Sub frmCommands_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setFormFocus(Me)
    End Sub
End Class
