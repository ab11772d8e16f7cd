Option Strict Off
Option Explicit On

Imports System.IO

Public Class frmGrammarFile

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmGrammarFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msg As System.Exception

        'set the focus
        setFormFocus(Me)

        'Loading the grammar file
        Try
            ' The file is loaded as plain text so the XML markup shows as written instead of being
            ' read as rich text.
            rtxtGrammar.LoadFile(Application.StartupPath & "\grammar.xml", RichTextBoxStreamType.PlainText)
        Catch msg
            ' A missing or unreadable file is only reported, and the window still opens with an
            ' empty view.
            MsgBox(msg.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
