''' <summary>
''' Tells that some media is left out of speech recognition. frmPeltazoGUI waits while this form
''' is visible, then reads excludedmedianotification and the suppress setting.
''' </summary>
Public Class frmExcludedNotify

    Private Sub frmExcludedNotify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setFormFocus(Me)
        ' The missing-info list opens only when View List is clicked.
        Forms.frmPeltazo.excludedmedianotification = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The choice to hide the notice is kept only when the form is closed with OK.
        If ckSuppress.Checked = True Then
            pVariables.setpSuppressExcludedNotification(True)
            Com.updateAIEKONpref()
        End If
        Me.Close()
    End Sub

    Private Sub cmdViewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewList.Click
        Forms.frmPeltazo.excludedmedianotification = True
        Me.Close()
    End Sub

End Class
