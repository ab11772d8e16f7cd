<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrammarFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents rtxtGrammar As System.Windows.Forms.RichTextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGrammarFile))
        Me.rtxtGrammar = New System.Windows.Forms.RichTextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rtxtGrammar
        '
        Me.rtxtGrammar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtxtGrammar.Location = New System.Drawing.Point(8, 8)
        Me.rtxtGrammar.Name = "rtxtGrammar"
        Me.rtxtGrammar.ReadOnly = True
        Me.rtxtGrammar.Size = New System.Drawing.Size(400, 224)
        Me.rtxtGrammar.TabIndex = 0
        Me.rtxtGrammar.Text = ""
        Me.rtxtGrammar.WordWrap = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOK.Location = New System.Drawing.Point(328, 240)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "Close"
        '
        'frmGrammarFile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 272)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdOK, Me.rtxtGrammar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGrammarFile"
        Me.ShowInTaskbar = False
        Me.Text = "Viewing Grammar.xml"
        Me.ResumeLayout(False)

    End Sub

End Class
