''' <summary>
''' Form with an empty Load handler, so loading it runs no custom setup.
''' </summary>
Public Class frmUpdateLib

    Private Sub frmUpdateLib_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
