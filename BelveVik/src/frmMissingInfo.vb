''' <summary>
''' Lists audio library titles for the user to fix, and opens an editor on one title at a time. The
''' Load handler and loadExludedMedia each build a temporary player playlist, copy its titles into
''' lstTitle, then delete the playlist. loadExludedMedia also gathers items whose artist or genre
''' matches the first value the library reports when that value is blank. iMediaPlayer, set by
''' either path, is what loadEditInfo later uses to find the chosen title again by name. The
''' writegrammar flag, raised only by cmdEdit, decides whether OK rewrites the grammar file.
''' </summary>
Public Class frmMissingInfo

    Inherits System.Windows.Forms.Form
    Dim iMediaPlayer As AxWMPLib.AxWindowsMediaPlayer
    Dim iMedia As WMPLib.IWMPMedia
    ''' <summary>
    ''' Starts False and is set only in cmdEdit_Click, so edits opened from MenuItem1 alone never
    ''' trigger a grammar rewrite.
    ''' </summary>
    Dim writegrammar As Boolean

    ''' <summary>
    ''' Merges three sources into pList: items without an artist, items without a genre not already
    ''' present, and the library items named by com's source array. Duplicates are skipped by
    ''' comparing sourceURL.
    ''' </summary>
    Public Sub loadExludedMedia(ByVal mediaplayer As AxWMPLib.AxWindowsMediaPlayer)
        Dim frmLoading As New frmUpdateLib, pList As WMPLib.IWMPPlaylist, xFound As Boolean
        Dim eArray As ArrayList, sArray As ArrayList, a As Integer, b As Integer, c As Integer, d As Integer, e As Integer
        Dim withoutGenre As WMPLib.IWMPPlaylist, withoutArtist As WMPLib.IWMPPlaylist, artists As WMPLib.IWMPStringCollection
        Dim genres As WMPLib.IWMPStringCollection

        frmLoading.Label1.Text = "Retrieving list. Please wait..."
        frmLoading.Show()
        frmLoading.Refresh()

        iMediaPlayer = mediaplayer
        ' These three playlists are only scratch space and are removed by name near the end of the
        ' method.
        pList = mediaplayer.playlistCollection.newPlaylist("iExcludedMedia")
        withoutArtist = mediaplayer.playlistCollection.newPlaylist("iArtists")
        withoutGenre = mediaplayer.playlistCollection.newPlaylist("iGenres")
        artists = mediaplayer.mediaCollection.getAttributeStringCollection("Artist", "Audio")
        genres = mediaplayer.mediaCollection.getAttributeStringCollection("Genre", "Audio")

        ' Comparing an Integer to Nothing compares it to 0, so this branch runs only when the
        ' first artist string is empty.
        If artists.item(0).Length = Nothing Then
            With mediaplayer.mediaCollection.getByAuthor(artists.item(0))
                For a = 0 To (.count - 1)
                    withoutArtist.appendItem(.item(a))
                Next
            End With
        End If

        If genres.item(0) = "" Then
            With mediaplayer.mediaCollection.getByAttribute("Genre", "")
                For a = 0 To (.count - 1)
                    withoutGenre.appendItem(.item(a))
                Next
            End With

        End If


        ' Artist matches go in first with no duplicate check; later sources are checked against
        ' them.
        If withoutArtist.count > 0 Then

            For a = 0 To (withoutArtist.count - 1)
                pList.appendItem(withoutArtist.item(a))
            Next
        End If

        If withoutGenre.count > 0 Then
            xFound = False

            ' Example: a song lacking both artist and genre is already in pList from the artist
            ' pass, so the inner loop finds its sourceURL and it is not appended again.
            For a = 0 To (withoutGenre.count - 1)
                For b = 0 To (pList.count - 1)
                    If pList(b).sourceURL = withoutGenre(a).sourceURL Then
                        xFound = True
                        Exit For
                    Else : xFound = False
                    End If
                Next
                If xFound = False Then
                    pList.appendItem(withoutGenre(a))
                End If
            Next

            ' This step runs only when the genre playlist has items.
            eArray = com.getExcludedArray()
            sArray = com.getSourceArray()

            For c = 0 To (eArray.Count - 1)
                For d = 0 To (pList.count - 1)
                    If pList.item(d).sourceURL = sArray(c) Then
                        xFound = True
                        Exit For
                    Else : xFound = False
                    End If
                Next
                If xFound = False Then
                    ' The lookup is run twice; the count test keeps the second call's (0) index
                    ' from failing when no library item has that SourceURL.
                    If Not mediaplayer.mediaCollection.getByAttribute("SourceURL", sArray(c)).count = 0 Then
                        pList.appendItem(mediaplayer.mediaCollection.getByAttribute("SourceURL", sArray(c))(0))
                    End If
                End If
            Next

        End If
        For e = 0 To (pList.count - 1)
            lstTitle.Items.Add(pList.item(e).getItemInfo("Title"))
        Next

        ' From here errors are ignored, so a scratch playlist that cannot be found or removed does
        ' not stop the form from showing.
        On Error Resume Next
        mediaplayer.playlistCollection.remove(mediaplayer.playlistCollection.getByName("iExcludedMedia").item(0))
        mediaplayer.playlistCollection.remove(mediaplayer.playlistCollection.getByName("iGenres").item(0))
        mediaplayer.playlistCollection.remove(mediaplayer.playlistCollection.getByName("iArtists").item(0))

        ' Showing the form the first time raises its Load event, which appends the excluded titles
        ' by name to the same list.
        Me.Show()
        lblCount.Text = lstTitle.Items.Count & " Songs"
        frmLoading.Close()

    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        loadEditInfo()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If writegrammar = True Then
            com.writeGrammar(pVariables.get_MediaPlayer, getNickname)
        End If
        Me.Close()
    End Sub

    Private Sub frmMissingInfo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        com.setFormFocus(Me)
    End Sub

 
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        writegrammar = True
        loadEditInfo()
    End Sub
    Private Sub loadEditInfo()

        ' With no title chosen there is nothing to edit.
        If lstTitle.SelectedItem Is Nothing Then Exit Sub
        Dim frmEdit As New frmEditInfomation

        ' Looks the item up by its displayed title and takes the first match, so of two items
        ' sharing a title only the first is edited.
        iMedia = iMediaPlayer.mediaCollection.getByName(lstTitle.SelectedItem)(0)

        frmEdit.loadInformation(iMedia.getItemInfo("Title"), iMedia.getItemInfo("Artist"), iMedia.getItemInfo("Genre"), iMedia.getItemInfo("Album"), iMedia, iMedia.getItemInfo("Subtitle"))

        frmEdit.Show()
        ' Pumps messages until the editor hides itself, making the non-modal editor behave like a
        ' dialog for this method.
        Do While frmEdit.Visible = True
            Application.DoEvents()
        Loop

        ' The editor reports a cancel through the shared flag; it is reset here so the next edit
        ' starts clear.
        If pVariables.get_Cancel = True Then
            pVariables.set_Cancel(False)
            Exit Sub
        End If

        ' After a completed edit the title is dropped from the list and the count label
        ' recomputed.
        lstTitle.Items.Remove(lstTitle.SelectedItem)
        lblCount.Text = lstTitle.Items.Count & " Songs"
        lstTitle.Refresh()
        lblCount.Refresh()
    End Sub

    Private Sub frmMissingInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xMedia As WMPLib.IWMPMedia, xPlaylist As WMPLib.IWMPPlaylist, xPos As Double

        ' Playback is saved only while playing, because replacing currentPlaylist below interrupts
        ' it; if not playing, xPlaylist stays Nothing and the restore is skipped.
        If pVariables.get_MediaPlayer.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            xPlaylist = pVariables.get_MediaPlayer.currentPlaylist
            xMedia = pVariables.get_MediaPlayer.currentMedia
            xPos = pVariables.get_MediaPlayer.controls.currentPosition
        End If

        iMediaPlayer = pVariables.get_MediaPlayer
        Dim eExcludedArray As ArrayList = com.getExcludedArray()
        Dim eSourceArray As ArrayList = com.getSourceArray()
        Dim frmLoading As New frmUpdateLib
        Dim a As Integer
        Dim j As Integer
        Dim xList As WMPLib.IWMPPlaylist
        frmLoading.Label1.Text = "Retrieving list. Please wait..."
        frmLoading.Show()
        frmLoading.Refresh()

        xList = iMediaPlayer.playlistCollection.newPlaylist("iExcludedMedia")
        iMediaPlayer.currentPlaylist = iMediaPlayer.mediaCollection.getAll()

        For a = 0 To (eExcludedArray.Count - 1)
            ' If any excluded name has no match in the library, indexing (0) fails and control
            ' jumps to Err_Handler, which treats the grammar file as corrupt.
            On Error GoTo Err_Handler
            xList.appendItem(iMediaPlayer.mediaCollection.getByName(eExcludedArray(a))(0))

        Next


        ' The Err_Handler jump is still in force here, so a failure reading a title also reports a
        ' corrupt grammar file.
        For j = 0 To (xList.count - 1)
            lstTitle.Items.Add(xList.item(j).getItemInfo("Title"))
        Next

        On Error Resume Next
        iMediaPlayer.playlistCollection.remove(iMediaPlayer.playlistCollection.getByName("iExcludedMedia").item(0))

        Me.Show()
        lblCount.Text = lstTitle.Items.Count & " Songs"
        frmLoading.Close()

        ' Restores the saved playlist, item and position, then resumes playback.
        If Not xPlaylist Is Nothing Then
            pVariables.get_MediaPlayer.currentPlaylist = xPlaylist
            pVariables.get_MediaPlayer.currentMedia = xMedia
            pVariables.get_MediaPlayer.controls.currentPosition = xPos
            pVariables.get_MediaPlayer.controls.play()
        End If

        Exit Sub
Err_Handler:
        ' With OkOnly the box can only return Ok, so this branch runs each time: the grammar is
        ' rewritten and both forms close.
        If MsgBox("The grammar file is corrupt. It will be repaired. Then retry your request.", MsgBoxStyle.OkOnly, "Corrupt Grammar") = MsgBoxResult.Ok Then
            com.writeGrammar(Forms.frmPeltazo.MediaPlayer, getNickname)
            frmLoading.Close()
            Me.Close()
            Exit Sub
        End If

    End Sub

End Class
