''' <summary>
''' Edits the per-event sound choices and the voice held in pVariables through tvSounds, whose
''' fourteen top-level event nodes each have a Formal first child and a Casual second child. On
''' load, Com.getSoundPreferences runs first, then setNodesStraight turns each stored state 0, 1 or
''' 2 into check marks, icons and expansion. Double-clicks edit only the tree. OK runs
''' setpVariableSounds to read states and wav paths back into pVariables, then passes the states and
''' voice to Com.writeSoundPreferences. The voice radio buttons write pVariables at once, Cancel
''' restores the voice from currentVoice, and Play previews one event through SoundPath or
''' generateVoice.
''' </summary>
Public Class frmSounds
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Voice captured at the end of frmSounds_Load. Cancel writes it back because the radio button
    ''' handlers change pVariables as soon as a button is checked.
    ''' </summary>
    Dim currentVoice As String

#End Region

    ''' <summary>
    ''' Saves the dialog. The tree is copied into pVariables first, then the stored states and voice
    ''' are handed on for writing, and only then does the form close.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' This must run before the getters on the next line are read. Otherwise the states loaded
        ' at startup would be written back unchanged. With the Computer voice it returns at once,
        ' so the states written are whatever pVariables already held.
        Call setpVariableSounds()
        ' The arguments put SongFound before SongNotFound, which is the reverse of the node order
        ' (node 2 is SongNotFound, node 3 is SongFound). Keep both orders in mind when adding or
        ' moving an event.
        Call Com.writeSoundPreferences(pVariables.gets_Hello, pVariables.gets_Goodbye, pVariables.gets_SongFound, pVariables.gets_SongNotFound, pVariables.gets_Okay, pVariables.gets_Error, pVariables.gets_SettingsChanged, pVariables.gets_SpeechEna, pVariables.gets_SpeechDis, pVariables.gets_Playing, pVariables.gets_Stopped, pVariables.gets_Next, pVariables.gets_Previous, pVariables.gets_Paused, pVariables.get_Voice())
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Com.getSoundPreferences must run before setNodesStraight, which reads the pVariables states
    ''' and voice to build the tree.
    ''' </summary>
    Private Sub frmSounds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Com.getSoundPreferences()
        Call Com.setFormFocus(Me)
        Call setNodesStraight()
        ' Read last, so it holds the voice after any radio button handler that fired inside
        ' setNodesStraight.
        currentVoice = pVariables.get_Voice()
    End Sub
    ''' <summary>
    ''' Applies one three-way pattern to each of the fourteen events. State 0 unchecks the event
    ''' node and both children, gives them icon 1 and collapses it. State 1 checks the event node
    ''' and its first child, leaves the second unchecked and expands it. Checked nodes always get
    ''' image 0 and unchecked ones image 1, so icon and check agree. A state outside 0 to 2 matches
    ''' no Case and leaves that node untouched. Every top-level node from 0 to 13 needs two
    ''' children, or FirstNode or NextNode is Nothing.
    ''' </summary>
    Private Sub setNodesStraight()
        ' Hello is node 0. setpVariableSounds reads it back as Case 1, and SoundPath and
        ' generateVoice use index 0.
        Select Case pVariables.gets_Hello
            Case 0
                tvSounds.Nodes(0).Checked = False
                tvSounds.Nodes(0).ImageIndex = 1
                tvSounds.Nodes(0).SelectedImageIndex = 1
                tvSounds.Nodes(0).FirstNode.Checked = False
                tvSounds.Nodes(0).FirstNode.ImageIndex = 1
                tvSounds.Nodes(0).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(0).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(0).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(0).FirstNode.NextNode.SelectedImageIndex = 1
                ' Collapsing hides the children of a disabled event. Enabled events are expanded,
                ' so the chosen child stays visible.
                tvSounds.Nodes(0).Collapse()
            Case 1
                ' Example: gets_Hello = 1 checks node 0 and its Formal child. setpVariableSounds
                ' turns that back into calc 1, and SoundPath picks the formal folder for
                ' Hello.wav.
                tvSounds.Nodes(0).Checked = True
                tvSounds.Nodes(0).ImageIndex = 0
                tvSounds.Nodes(0).SelectedImageIndex = 0
                tvSounds.Nodes(0).FirstNode.Checked = True
                tvSounds.Nodes(0).FirstNode.ImageIndex = 0
                tvSounds.Nodes(0).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(0).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(0).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(0).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(0).Expand()
            ' Casual: the parent and its second child are checked, which setpVariableSounds reads
            ' back as 2.
            Case 2
                tvSounds.Nodes(0).Checked = True
                tvSounds.Nodes(0).ImageIndex = 0
                tvSounds.Nodes(0).SelectedImageIndex = 0
                tvSounds.Nodes(0).FirstNode.Checked = False
                tvSounds.Nodes(0).FirstNode.ImageIndex = 1
                tvSounds.Nodes(0).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(0).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(0).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(0).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(0).Expand()

        End Select

        ' Goodbye is node 1. It matches Case 2 in setpVariableSounds (i + 1 = 2) and Case 1 in
        ' SoundPath and generateVoice.
        Select Case pVariables.gets_Goodbye
            Case 0
                tvSounds.Nodes(1).Checked = False
                tvSounds.Nodes(1).ImageIndex = 1
                tvSounds.Nodes(1).SelectedImageIndex = 1
                tvSounds.Nodes(1).FirstNode.Checked = False
                tvSounds.Nodes(1).FirstNode.ImageIndex = 1
                tvSounds.Nodes(1).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(1).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(1).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(1).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(1).Collapse()
            Case 1
                tvSounds.Nodes(1).Checked = True
                tvSounds.Nodes(1).ImageIndex = 0
                tvSounds.Nodes(1).SelectedImageIndex = 0
                tvSounds.Nodes(1).FirstNode.Checked = True
                tvSounds.Nodes(1).FirstNode.ImageIndex = 0
                tvSounds.Nodes(1).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(1).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(1).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(1).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(1).Expand()
            Case 2
                tvSounds.Nodes(1).Checked = True
                tvSounds.Nodes(1).ImageIndex = 0
                tvSounds.Nodes(1).SelectedImageIndex = 0
                tvSounds.Nodes(1).FirstNode.Checked = False
                tvSounds.Nodes(1).FirstNode.ImageIndex = 1
                tvSounds.Nodes(1).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(1).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(1).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(1).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(1).Expand()

        End Select
        ' Node 2 is SongNotFound and node 3 is SongFound. The same order is used in
        ' setpVariableSounds, SoundPath and generateVoice.
        Select Case pVariables.gets_SongNotFound
            Case 0
                tvSounds.Nodes(2).Checked = False
                tvSounds.Nodes(2).ImageIndex = 1
                tvSounds.Nodes(2).SelectedImageIndex = 1
                tvSounds.Nodes(2).FirstNode.Checked = False
                tvSounds.Nodes(2).FirstNode.ImageIndex = 1
                tvSounds.Nodes(2).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(2).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(2).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(2).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(2).Collapse()
            Case 1
                tvSounds.Nodes(2).Checked = True
                tvSounds.Nodes(2).ImageIndex = 0
                tvSounds.Nodes(2).SelectedImageIndex = 0
                tvSounds.Nodes(2).FirstNode.Checked = True
                tvSounds.Nodes(2).FirstNode.ImageIndex = 0
                tvSounds.Nodes(2).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(2).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(2).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(2).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(2).Expand()
            Case 2
                tvSounds.Nodes(2).Checked = True
                tvSounds.Nodes(2).ImageIndex = 0
                tvSounds.Nodes(2).SelectedImageIndex = 0
                tvSounds.Nodes(2).FirstNode.Checked = False
                tvSounds.Nodes(2).FirstNode.ImageIndex = 1
                tvSounds.Nodes(2).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(2).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(2).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(2).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(2).Expand()

        End Select
        Select Case pVariables.gets_SongFound
            Case 0
                tvSounds.Nodes(3).Checked = False
                tvSounds.Nodes(3).ImageIndex = 1
                tvSounds.Nodes(3).SelectedImageIndex = 1
                tvSounds.Nodes(3).FirstNode.Checked = False
                tvSounds.Nodes(3).FirstNode.ImageIndex = 1
                tvSounds.Nodes(3).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(3).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(3).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(3).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(3).Collapse()
            Case 1
                tvSounds.Nodes(3).Checked = True
                tvSounds.Nodes(3).ImageIndex = 0
                tvSounds.Nodes(3).SelectedImageIndex = 0
                tvSounds.Nodes(3).FirstNode.Checked = True
                tvSounds.Nodes(3).FirstNode.ImageIndex = 0
                tvSounds.Nodes(3).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(3).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(3).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(3).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(3).Expand()
            Case 2
                tvSounds.Nodes(3).Checked = True
                tvSounds.Nodes(3).ImageIndex = 0
                tvSounds.Nodes(3).SelectedImageIndex = 0
                tvSounds.Nodes(3).FirstNode.Checked = False
                tvSounds.Nodes(3).FirstNode.ImageIndex = 1
                tvSounds.Nodes(3).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(3).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(3).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(3).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(3).Expand()

        End Select
        ' From here on, node index and event follow one shared order: Okay 4, Error 5,
        ' SettingsChanged 6, SpeechEna 7, SpeechDis 8, Playing 9, Stopped 10, Next 11, Previous
        ' 12, Paused 13. The Case lists in setpVariableSounds, SoundPath and generateVoice use the
        ' same order.
        Select Case pVariables.gets_Okay
            Case 0
                tvSounds.Nodes(4).Checked = False
                tvSounds.Nodes(4).ImageIndex = 1
                tvSounds.Nodes(4).SelectedImageIndex = 1
                tvSounds.Nodes(4).FirstNode.Checked = False
                tvSounds.Nodes(4).FirstNode.ImageIndex = 1
                tvSounds.Nodes(4).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(4).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(4).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(4).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(4).Collapse()
            Case 1
                tvSounds.Nodes(4).Checked = True
                tvSounds.Nodes(4).ImageIndex = 0
                tvSounds.Nodes(4).SelectedImageIndex = 0
                tvSounds.Nodes(4).FirstNode.Checked = True
                tvSounds.Nodes(4).FirstNode.ImageIndex = 0
                tvSounds.Nodes(4).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(4).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(4).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(4).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(4).Expand()
            Case 2
                tvSounds.Nodes(4).Checked = True
                tvSounds.Nodes(4).ImageIndex = 0
                tvSounds.Nodes(4).SelectedImageIndex = 0
                tvSounds.Nodes(4).FirstNode.Checked = False
                tvSounds.Nodes(4).FirstNode.ImageIndex = 1
                tvSounds.Nodes(4).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(4).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(4).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(4).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(4).Expand()

        End Select
        Select Case pVariables.gets_Error
            Case 0
                tvSounds.Nodes(5).Checked = False
                tvSounds.Nodes(5).ImageIndex = 1
                tvSounds.Nodes(5).SelectedImageIndex = 1
                tvSounds.Nodes(5).FirstNode.Checked = False
                tvSounds.Nodes(5).FirstNode.ImageIndex = 1
                tvSounds.Nodes(5).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(5).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(5).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(5).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(5).Collapse()
            Case 1
                tvSounds.Nodes(5).Checked = True
                tvSounds.Nodes(5).ImageIndex = 0
                tvSounds.Nodes(5).SelectedImageIndex = 0
                tvSounds.Nodes(5).FirstNode.Checked = True
                tvSounds.Nodes(5).FirstNode.ImageIndex = 0
                tvSounds.Nodes(5).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(5).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(5).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(5).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(5).Expand()
            Case 2
                tvSounds.Nodes(5).Checked = True
                tvSounds.Nodes(5).ImageIndex = 0
                tvSounds.Nodes(5).SelectedImageIndex = 0
                tvSounds.Nodes(5).FirstNode.Checked = False
                tvSounds.Nodes(5).FirstNode.ImageIndex = 1
                tvSounds.Nodes(5).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(5).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(5).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(5).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(5).Expand()

        End Select
        Select Case pVariables.gets_SettingsChanged
            Case 0
                tvSounds.Nodes(6).Checked = False
                tvSounds.Nodes(6).ImageIndex = 1
                tvSounds.Nodes(6).SelectedImageIndex = 1
                tvSounds.Nodes(6).FirstNode.Checked = False
                tvSounds.Nodes(6).FirstNode.ImageIndex = 1
                tvSounds.Nodes(6).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(6).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(6).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(6).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(6).Collapse()
            Case 1
                tvSounds.Nodes(6).Checked = True
                tvSounds.Nodes(6).ImageIndex = 0
                tvSounds.Nodes(6).SelectedImageIndex = 0
                tvSounds.Nodes(6).FirstNode.Checked = True
                tvSounds.Nodes(6).FirstNode.ImageIndex = 0
                tvSounds.Nodes(6).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(6).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(6).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(6).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(6).Expand()
            Case 2
                tvSounds.Nodes(6).Checked = True
                tvSounds.Nodes(6).ImageIndex = 0
                tvSounds.Nodes(6).SelectedImageIndex = 0
                tvSounds.Nodes(6).FirstNode.Checked = False
                tvSounds.Nodes(6).FirstNode.ImageIndex = 1
                tvSounds.Nodes(6).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(6).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(6).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(6).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(6).Expand()

        End Select
        Select Case pVariables.gets_SpeechEna
            Case 0
                tvSounds.Nodes(7).Checked = False
                tvSounds.Nodes(7).ImageIndex = 1
                tvSounds.Nodes(7).SelectedImageIndex = 1
                tvSounds.Nodes(7).FirstNode.Checked = False
                tvSounds.Nodes(7).FirstNode.ImageIndex = 1
                tvSounds.Nodes(7).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(7).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(7).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(7).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(7).Collapse()
            Case 1
                tvSounds.Nodes(7).Checked = True
                tvSounds.Nodes(7).ImageIndex = 0
                tvSounds.Nodes(7).SelectedImageIndex = 0
                tvSounds.Nodes(7).FirstNode.Checked = True
                tvSounds.Nodes(7).FirstNode.ImageIndex = 0
                tvSounds.Nodes(7).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(7).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(7).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(7).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(7).Expand()
            Case 2
                tvSounds.Nodes(7).Checked = True
                tvSounds.Nodes(7).ImageIndex = 0
                tvSounds.Nodes(7).SelectedImageIndex = 0
                tvSounds.Nodes(7).FirstNode.Checked = False
                tvSounds.Nodes(7).FirstNode.ImageIndex = 1
                tvSounds.Nodes(7).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(7).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(7).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(7).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(7).Expand()

        End Select
        Select Case pVariables.gets_SpeechDis
            Case 0
                tvSounds.Nodes(8).Checked = False
                tvSounds.Nodes(8).ImageIndex = 1
                tvSounds.Nodes(8).SelectedImageIndex = 1
                tvSounds.Nodes(8).FirstNode.Checked = False
                tvSounds.Nodes(8).FirstNode.ImageIndex = 1
                tvSounds.Nodes(8).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(8).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(8).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(8).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(8).Collapse()
            Case 1
                tvSounds.Nodes(8).Checked = True
                tvSounds.Nodes(8).ImageIndex = 0
                tvSounds.Nodes(8).SelectedImageIndex = 0
                tvSounds.Nodes(8).FirstNode.Checked = True
                tvSounds.Nodes(8).FirstNode.ImageIndex = 0
                tvSounds.Nodes(8).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(8).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(8).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(8).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(8).Expand()
            Case 2
                tvSounds.Nodes(8).Checked = True
                tvSounds.Nodes(8).ImageIndex = 0
                tvSounds.Nodes(8).SelectedImageIndex = 0
                tvSounds.Nodes(8).FirstNode.Checked = False
                tvSounds.Nodes(8).FirstNode.ImageIndex = 1
                tvSounds.Nodes(8).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(8).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(8).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(8).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(8).Expand()

        End Select
        Select Case pVariables.gets_Playing
            Case 0
                tvSounds.Nodes(9).Checked = False
                tvSounds.Nodes(9).ImageIndex = 1
                tvSounds.Nodes(9).SelectedImageIndex = 1
                tvSounds.Nodes(9).FirstNode.Checked = False
                tvSounds.Nodes(9).FirstNode.ImageIndex = 1
                tvSounds.Nodes(9).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(9).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(9).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(9).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(9).Collapse()
            Case 1
                tvSounds.Nodes(9).Checked = True
                tvSounds.Nodes(9).ImageIndex = 0
                tvSounds.Nodes(9).SelectedImageIndex = 0
                tvSounds.Nodes(9).FirstNode.Checked = True
                tvSounds.Nodes(9).FirstNode.ImageIndex = 0
                tvSounds.Nodes(9).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(9).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(9).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(9).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(9).Expand()
            Case 2
                tvSounds.Nodes(9).Checked = True
                tvSounds.Nodes(9).ImageIndex = 0
                tvSounds.Nodes(9).SelectedImageIndex = 0
                tvSounds.Nodes(9).FirstNode.Checked = False
                tvSounds.Nodes(9).FirstNode.ImageIndex = 1
                tvSounds.Nodes(9).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(9).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(9).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(9).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(9).Expand()

        End Select
        Select Case pVariables.gets_Stopped
            Case 0
                tvSounds.Nodes(10).Checked = False
                tvSounds.Nodes(10).ImageIndex = 1
                tvSounds.Nodes(10).SelectedImageIndex = 1
                tvSounds.Nodes(10).FirstNode.Checked = False
                tvSounds.Nodes(10).FirstNode.ImageIndex = 1
                tvSounds.Nodes(10).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(10).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(10).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(10).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(10).Collapse()
            Case 1
                tvSounds.Nodes(10).Checked = True
                tvSounds.Nodes(10).ImageIndex = 0
                tvSounds.Nodes(10).SelectedImageIndex = 0
                tvSounds.Nodes(10).FirstNode.Checked = True
                tvSounds.Nodes(10).FirstNode.ImageIndex = 0
                tvSounds.Nodes(10).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(10).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(10).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(10).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(10).Expand()
            Case 2
                tvSounds.Nodes(10).Checked = True
                tvSounds.Nodes(10).ImageIndex = 0
                tvSounds.Nodes(10).SelectedImageIndex = 0
                tvSounds.Nodes(10).FirstNode.Checked = False
                tvSounds.Nodes(10).FirstNode.ImageIndex = 1
                tvSounds.Nodes(10).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(10).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(10).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(10).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(10).Expand()

        End Select
        Select Case pVariables.gets_Next
            Case 0
                tvSounds.Nodes(11).Checked = False
                tvSounds.Nodes(11).ImageIndex = 1
                tvSounds.Nodes(11).SelectedImageIndex = 1
                tvSounds.Nodes(11).FirstNode.Checked = False
                tvSounds.Nodes(11).FirstNode.ImageIndex = 1
                tvSounds.Nodes(11).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(11).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(11).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(11).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(11).Collapse()
            Case 1
                tvSounds.Nodes(11).Checked = True
                tvSounds.Nodes(11).ImageIndex = 0
                tvSounds.Nodes(11).SelectedImageIndex = 0
                tvSounds.Nodes(11).FirstNode.Checked = True
                tvSounds.Nodes(11).FirstNode.ImageIndex = 0
                tvSounds.Nodes(11).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(11).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(11).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(11).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(11).Expand()
            Case 2
                tvSounds.Nodes(11).Checked = True
                tvSounds.Nodes(11).ImageIndex = 0
                tvSounds.Nodes(11).SelectedImageIndex = 0
                tvSounds.Nodes(11).FirstNode.Checked = False
                tvSounds.Nodes(11).FirstNode.ImageIndex = 1
                tvSounds.Nodes(11).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(11).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(11).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(11).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(11).Expand()

        End Select
        Select Case pVariables.gets_Previous
            Case 0
                tvSounds.Nodes(12).Checked = False
                tvSounds.Nodes(12).ImageIndex = 1
                tvSounds.Nodes(12).SelectedImageIndex = 1
                tvSounds.Nodes(12).FirstNode.Checked = False
                tvSounds.Nodes(12).FirstNode.ImageIndex = 1
                tvSounds.Nodes(12).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(12).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(12).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(12).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(12).Collapse()
            Case 1
                tvSounds.Nodes(12).Checked = True
                tvSounds.Nodes(12).ImageIndex = 0
                tvSounds.Nodes(12).SelectedImageIndex = 0
                tvSounds.Nodes(12).FirstNode.Checked = True
                tvSounds.Nodes(12).FirstNode.ImageIndex = 0
                tvSounds.Nodes(12).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(12).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(12).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(12).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(12).Expand()
            Case 2
                tvSounds.Nodes(12).Checked = True
                tvSounds.Nodes(12).ImageIndex = 0
                tvSounds.Nodes(12).SelectedImageIndex = 0
                tvSounds.Nodes(12).FirstNode.Checked = False
                tvSounds.Nodes(12).FirstNode.ImageIndex = 1
                tvSounds.Nodes(12).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(12).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(12).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(12).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(12).Expand()

        End Select
        ' Paused is node 13, the last index the loop in setpVariableSounds visits and the last
        ' Case in SoundPath.
        Select Case pVariables.gets_Paused
            Case 0
                tvSounds.Nodes(13).Checked = False
                tvSounds.Nodes(13).ImageIndex = 1
                tvSounds.Nodes(13).SelectedImageIndex = 1
                tvSounds.Nodes(13).FirstNode.Checked = False
                tvSounds.Nodes(13).FirstNode.ImageIndex = 1
                tvSounds.Nodes(13).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(13).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(13).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(13).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(13).Collapse()
            Case 1
                tvSounds.Nodes(13).Checked = True
                tvSounds.Nodes(13).ImageIndex = 0
                tvSounds.Nodes(13).SelectedImageIndex = 0
                tvSounds.Nodes(13).FirstNode.Checked = True
                tvSounds.Nodes(13).FirstNode.ImageIndex = 0
                tvSounds.Nodes(13).FirstNode.SelectedImageIndex = 0
                tvSounds.Nodes(13).FirstNode.NextNode.Checked = False
                tvSounds.Nodes(13).FirstNode.NextNode.ImageIndex = 1
                tvSounds.Nodes(13).FirstNode.NextNode.SelectedImageIndex = 1
                tvSounds.Nodes(13).Expand()
            Case 2
                tvSounds.Nodes(13).Checked = True
                tvSounds.Nodes(13).ImageIndex = 0
                tvSounds.Nodes(13).SelectedImageIndex = 0
                tvSounds.Nodes(13).FirstNode.Checked = False
                tvSounds.Nodes(13).FirstNode.ImageIndex = 1
                tvSounds.Nodes(13).FirstNode.SelectedImageIndex = 1
                tvSounds.Nodes(13).FirstNode.NextNode.Checked = True
                tvSounds.Nodes(13).FirstNode.NextNode.ImageIndex = 0
                tvSounds.Nodes(13).FirstNode.NextNode.SelectedImageIndex = 0
                tvSounds.Nodes(13).Expand()

        End Select
        ' Selects the first node so a node is always selected. SoundPath and cmdPlay_Click read
        ' tvSounds.SelectedNode without checking it.
        tvSounds.SelectedNode = tvSounds.Nodes(0)

        ' Setting a radio button's Checked to True raises its CheckedChanged handler when the
        ' state changes, and that handler writes the same voice back into pVariables. A voice
        ' string not listed here checks no button and leaves the radio buttons as they were.
        Select Case pVariables.get_Voice()
            Case "Buttercup"
                rbButter.Checked = True
            Case "Alex"
                rbAlex.Checked = True
            Case "Computer"
                rbComp.Checked = True
            ' An empty voice checks rbButter. If that changes the button, rbButter_CheckedChanged
            ' stores "Buttercup", so currentVoice, read afterwards in frmSounds_Load, holds
            ' "Buttercup" rather than the empty value.
            Case ""
                rbButter.Checked = True
        End Select


    End Sub
    ''' <summary>
    ''' Reads the tree back into pVariables for each of the fourteen events. For each one it stores
    ''' a state through a sets_ call and a wav path through a setp_ call, with "None" as the path
    ''' for state 0. With the Computer voice it returns before reading anything, so tree edits made
    ''' under that voice are never stored.
    ''' </summary>
    Private Sub setpVariableSounds()
        If pVariables.get_Voice() = "Computer" Then
            Exit Sub
        End If
        Dim i As Integer
        Dim calc As Integer
        ' The bound 13 matches the fourteen nodes setNodesStraight fills. Adding an event means
        ' raising it here and adding a Case below.
        For i = 0 To 13
            ' An unchecked event node gives 0, whatever its children show. A checked node gives 1
            ' only when its Formal child is checked, and 2 otherwise. Example: double-clicking an
            ' unchecked event whose children are both unchecked checks only the event node, so it
            ' reads back as 2 and SoundPath picks the Casual folder.
            Select Case tvSounds.Nodes(i).Checked
                Case False
                    calc = 0
                Case True
                    If tvSounds.Nodes(i).FirstNode.Checked = True Then
                        calc = 1
                    Else
                        calc = 2
                    End If
            End Select


            ' The Case value is i + 1, so Case 1 stores node 0 (Hello) and Case 14 stores node 13
            ' (Paused). A state and its path are always set together from the same calc.
            Select Case i + 1
                Case 1
                    pVariables.sets_Hello(calc)
                    If calc = 0 Then
                        ' The setp_ call runs on every pass, so an event switched off replaces any
                        ' earlier path with "None".
                        pVariables.setp_Hello("None")
                    Else
                        ' SoundPath gets the node index, and its formal or casual folder comes
                        ' from node i.
                        pVariables.setp_Hello(SoundPath(i))
                    End If
                Case 2
                    pVariables.sets_Goodbye(calc)
                    If calc = 0 Then
                        pVariables.setp_Goodbye("None")
                    Else
                        pVariables.setp_Goodbye(SoundPath(i))
                    End If
                Case 3
                    pVariables.sets_SongNotFound(calc)
                    If calc = 0 Then
                        pVariables.setp_SongNotFound("None")
                    Else
                        pVariables.setp_SongNotFound(SoundPath(i))
                    End If
                ' Case 4 handles node 3, SongFound. Case 3 above handles node 2, SongNotFound.
                Case 4
                    pVariables.sets_SongFound(calc)
                    If calc = 0 Then
                        pVariables.setp_SongFound("None")
                    Else
                        pVariables.setp_SongFound(SoundPath(i))
                    End If
                Case 5
                    pVariables.sets_Okay(calc)
                    If calc = 0 Then
                        pVariables.setp_Okay("None")
                    Else
                        pVariables.setp_Okay(SoundPath(i))
                    End If
                Case 6
                    pVariables.sets_Error(calc)
                    If calc = 0 Then
                        pVariables.setp_Error("None")
                    Else
                        pVariables.setp_Error(SoundPath(i))
                    End If
                Case 7
                    pVariables.sets_SettingsChanged(calc)
                    If calc = 0 Then
                        pVariables.setp_SettingsChanged("None")
                    Else
                        pVariables.setp_SettingsChanged(SoundPath(i))
                    End If
                Case 8
                    pVariables.sets_SpeechEna(calc)
                    If calc = 0 Then
                        pVariables.setp_SpeechEna("None")
                    Else
                        pVariables.setp_SpeechEna(SoundPath(i))
                    End If
                Case 9
                    pVariables.sets_SpeechDis(calc)
                    If calc = 0 Then
                        pVariables.setp_SpeechDis("None")
                    Else
                        pVariables.setp_SpeechDis(SoundPath(i))
                    End If
                Case 10
                    pVariables.sets_Playing(calc)
                    If calc = 0 Then
                        pVariables.setp_Playing("None")
                    Else
                        pVariables.setp_Playing(SoundPath(i))
                    End If
                Case 11
                    pVariables.sets_Stopped(calc)
                    If calc = 0 Then
                        pVariables.setp_Stopped("None")
                    Else
                        pVariables.setp_Stopped(SoundPath(i))
                    End If
                Case 12
                    pVariables.sets_Next(calc)
                    If calc = 0 Then
                        pVariables.setp_Next("None")
                    Else
                        pVariables.setp_Next(SoundPath(i))
                    End If
                Case 13
                    pVariables.sets_Previous(calc)
                    If calc = 0 Then
                        pVariables.setp_Previous("None")
                    Else
                        pVariables.setp_Previous(SoundPath(i))
                    End If
                ' This is the last event. The loop bound and this Case must both grow if a node is
                ' added to the tree.
                Case 14
                    pVariables.sets_Paused(calc)
                    If calc = 0 Then
                        pVariables.setp_Paused("None")
                    Else
                        pVariables.setp_Paused(SoundPath(i))
                    End If
            End Select
        Next i
    End Sub

    ''' <summary>
    ''' Plays the event of the selected node, or of its parent when a Formal or Casual child is
    ''' selected: the Computer voice speaks its text, any other voice plays its sound file. It needs
    ''' a selected node, which setNodesStraight makes sure of on load.
    ''' </summary>
    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        ' A top-level node's Index is its event number. A Formal or Casual child has Index 0 or 1
        ' within its parent, so the parent's Index replaces it on the next line.
        Dim eventIndex As Integer = tvSounds.SelectedNode.Index
        If Not tvSounds.SelectedNode.Parent Is Nothing Then eventIndex = tvSounds.SelectedNode.Parent.Index
        ' The Computer voice uses no wav file: the text for the event comes from pVariables
        ' getters and is spoken.
        If pVariables.get_Voice() = "Computer" Then
            ' The hal.aini lines are loaded at startup only when the Computer voice was already chosen.
            If pVariables.get_Hello() Is Nothing Then Com.getComputerVoiceLines()
            ' eventIndex uses the tree order, which generateVoice shares, so index 3 speaks the
            ' SongFound text.
            generateVoice(eventIndex)
            Exit Sub
        End If
        ' Passing the selected node lets SoundPath choose the folder from it. A selected Casual
        ' child plays the Casual file even when Formal is the checked child, and a selected event
        ' node follows its Formal child's check. The preview ignores whether the event is enabled.
        ' Example: voice "Alex" with the Casual child of node 1 selected gives
        ' StartupPath\sounds\Alex\Casual\GoodBye.wav.
        Dim path As String = SoundPath(eventIndex, tvSounds.SelectedNode)
        Dim mPlayer As New SoundPlayer(path)
        mPlayer.PlaySound()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only the voice needs restoring. The radio handlers wrote it into pVariables immediately,
        ' whereas tree edits reach pVariables only through setpVariableSounds when OK is clicked.
        pVariables.set_Voice(currentVoice)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Speaks the pVariables text for event j with SAPI default flags, which wait until speech
    ''' ends. j uses the node order, so 11 to 13 are next, previous and paused.
    ''' </summary>
    Private Sub generateVoice(ByVal j As Integer)
        ' A new SpVoice is created on each call, so each preview starts from the speech engine's
        ' default settings rather than a shared object.
        Dim voice As New SpeechLib.SpVoice

        ' An index outside 0 to 13 matches no Case and nothing is spoken.
        Select Case j
            Case 0
                voice.Speak(pVariables.get_Hello(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 1
                voice.Speak(pVariables.get_Goodbye(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 2
                voice.Speak(pVariables.get_snf(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 3
                voice.Speak(pVariables.get_sf(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 4
                voice.Speak(pVariables.get_okay(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 5
                voice.Speak(pVariables.get_error(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 6
                voice.Speak(pVariables.get_SettingsChanged(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 7
                voice.Speak(pVariables.get_speechena(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 8
                voice.Speak(pVariables.get_speechdis(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 9
                voice.Speak(pVariables.get_play(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 10
                voice.Speak(pVariables.get_stop(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 11
                voice.Speak(pVariables.get_next(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 12
                voice.Speak(pVariables.get_previous(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
            Case 13
                voice.Speak(pVariables.get_pause(), SpeechLib.SpeechVoiceSpeakFlags.SVSFDefault)
        End Select
    End Sub

    ''' <summary>
    ''' Each handler also fires when its button is unchecked. The If stops that call from touching
    ''' the voice, so only the newly checked button writes pVariables.
    ''' </summary>
    Private Sub rbButter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbButter.CheckedChanged
        If rbButter.Checked = True Then
            pVariables.set_Voice("Buttercup")
        End If
    End Sub

    ''' <summary>
    ''' The string "Alex" must match the Case in setNodesStraight, and SoundPath uses it as the
    ''' folder name under sounds.
    ''' </summary>
    Private Sub rbAlex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAlex.CheckedChanged
        If rbAlex.Checked = True Then
            pVariables.set_Voice("Alex")
        End If
    End Sub

    ''' <summary>
    ''' Once "Computer" is stored, cmdPlay_Click speaks instead of playing files, and
    ''' setpVariableSounds skips the tree when OK is clicked.
    ''' </summary>
    Private Sub rbComp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComp.CheckedChanged
        If rbComp.Checked = True Then
            pVariables.set_Voice("Computer")
        End If
    End Sub

    ''' <summary>
    ''' Edits only the tree's checks, icons and expansion. Nothing reaches pVariables until OK runs
    ''' setpVariableSounds.
    ''' </summary>
    Private Sub tvSounds_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvSounds.DoubleClick
        ' Toggling an event node changes only its own check, icon and expansion. Its children keep
        ' their checks, so re-enabling an event brings back whichever child was checked, or reads
        ' as 2 if neither was.
        If tvSounds.SelectedNode.Parent Is Nothing Then
            Select Case tvSounds.SelectedNode.Checked
                Case False
                    tvSounds.SelectedNode.Checked = True
                    tvSounds.SelectedNode.ImageIndex = 0
                    tvSounds.SelectedNode.SelectedImageIndex = 0
                    tvSounds.SelectedNode.Expand()
                Case True
                    tvSounds.SelectedNode.Checked = False
                    tvSounds.SelectedNode.ImageIndex = 1
                    tvSounds.SelectedNode.SelectedImageIndex = 1
                    tvSounds.SelectedNode.Collapse()
            End Select
        Else
            ' Children are told apart by Text, so their captions must be exactly "Formal" and
            ' "Casual". A double-click on a child with any other text does nothing.
            Select Case tvSounds.SelectedNode.Text
                Case "Formal"
                    ' Checking Formal clears its Casual sibling, so at most one child is checked,
                    ' but the event node's check is left as it is. An unchecked event still reads
                    ' back as state 0 even with Formal checked.
                    Select Case tvSounds.SelectedNode.Checked
                        Case False
                            tvSounds.SelectedNode.Checked = True
                            tvSounds.SelectedNode.ImageIndex = 0
                            tvSounds.SelectedNode.SelectedImageIndex = 0
                            tvSounds.SelectedNode.NextNode.Checked = False
                            tvSounds.SelectedNode.NextNode.ImageIndex = 1
                            tvSounds.SelectedNode.NextNode.SelectedImageIndex = 1
                        Case True
                            tvSounds.SelectedNode.Checked = False
                            tvSounds.SelectedNode.ImageIndex = 1
                            tvSounds.SelectedNode.SelectedImageIndex = 1
                            ' Unchecking Formal turns the event node off when it was on and
                            ' collapses it in both branches. Casual is not checked in its place,
                            ' so the event reads back as 0.
                            If tvSounds.SelectedNode.Parent.Checked = True Then
                                tvSounds.SelectedNode.Parent.Checked = False
                                tvSounds.SelectedNode.Parent.SelectedImageIndex = 1
                                tvSounds.SelectedNode.Parent.ImageIndex = 1
                                tvSounds.SelectedNode.Parent.Collapse()
                            Else
                                tvSounds.SelectedNode.Parent.Collapse()
                            End If
                    End Select
                Case "Casual"
                    ' Mirrors the Formal branch, reaching the Formal sibling through PrevNode
                    ' because Casual is the second child.
                    Select Case tvSounds.SelectedNode.Checked
                        Case False
                            tvSounds.SelectedNode.Checked = True
                            tvSounds.SelectedNode.ImageIndex = 0
                            tvSounds.SelectedNode.SelectedImageIndex = 0
                            tvSounds.SelectedNode.PrevNode.Checked = False
                            tvSounds.SelectedNode.PrevNode.ImageIndex = 1
                            tvSounds.SelectedNode.PrevNode.SelectedImageIndex = 1
                        Case True
                            tvSounds.SelectedNode.Checked = False
                            tvSounds.SelectedNode.ImageIndex = 1
                            tvSounds.SelectedNode.SelectedImageIndex = 1
                            ' Unchecking Casual disables the event only when Formal is unchecked
                            ' as well. Otherwise the event node keeps its check and is not
                            ' collapsed.
                            If tvSounds.SelectedNode.PrevNode.Checked = False Then
                                tvSounds.SelectedNode.Parent.Checked = False
                                tvSounds.SelectedNode.Parent.SelectedImageIndex = 1
                                tvSounds.SelectedNode.Parent.ImageIndex = 1
                                tvSounds.SelectedNode.Parent.Collapse()
                            End If
                    End Select
            End Select
        End If
    End Sub

    Private Function SoundPath(ByVal k As Integer, Optional ByVal levelNode As TreeNode = Nothing)
        ' The voice string becomes a folder name, so a voice added to the radio buttons needs a
        ' matching folder under sounds.
        Dim path As String = Application.StartupPath & "\sounds\" & pVariables.get_Voice() & "\"
        Dim ret As Object
        Dim [type] As String
        ' The folder type is read from levelNode, node k unless given. A top-level node uses its
        ' first child's check, and a child node uses its position, where 0 means formal.
        If levelNode Is Nothing Then levelNode = tvSounds.Nodes(k)
        ' An event node needs a first child here, or FirstNode is Nothing and reading Checked
        ' throws. The folder names are spelled "formal" and "Casual", exactly as in the
        ' assignments.
        If levelNode.Parent Is Nothing Then
            If levelNode.FirstNode.Checked = True Then
                [type] = "formal"
            Else
                [type] = "Casual"
            End If
        Else
            ' A child's Index is its position under the event node, so the first child maps to
            ' formal and any later one to Casual.
            If levelNode.Index = 0 Then
                [type] = "formal"
            Else
                [type] = "Casual"
            End If
        End If
        ' k uses the tree order, so 2 gives SongNotFound.wav and 3 gives SongFound.wav. Each file
        ' name is looked up inside whichever folder was chosen above.
        Select Case k
            Case 0
                ret = path & [type] & "\Hello.wav"
            Case 1
                ret = path & [type] & "\GoodBye.wav"
            Case 2
                ret = path & [type] & "\SongNotFound.wav"
            Case 3
                ret = path & [type] & "\SongFound.wav"
            Case 4
                ret = path & [type] & "\Okay.wav"
            Case 5
                ret = path & [type] & "\Error.wav"
            Case 6
                ret = path & [type] & "\SettingsChanged.wav"
            Case 7
                ret = path & [type] & "\SpeechEna.wav"
            Case 8
                ret = path & [type] & "\SpeechDis.wav"
            Case 9
                ret = path & [type] & "\Playing.wav"
            Case 10
                ret = path & [type] & "\Stopped.wav"
            Case 11
                ret = path & [type] & "\Next.wav"
            Case 12
                ret = path & [type] & "\Previous.wav"
            Case 13
                ret = path & [type] & "\Paused.wav"
        End Select
        Return ret
    End Function

End Class
