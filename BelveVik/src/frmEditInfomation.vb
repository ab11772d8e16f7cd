Imports WMPLib


''' <summary>
''' Dialog for one song's title, nickname, artist, genre and album. It saves the edits to the song,
''' can spread an artist, genre or album change to every song with the old value, and updates
''' frmPeltazo's lists.
''' </summary>
Public Class frmEditInfomation
    Inherits System.Windows.Forms.Form
    '========================================
    'Global Area Of Information Edit 
    'This form allows the user to edit
    'information within the ID3 rendered
    'by Windows Media Player.
    'However, the user will not see
    'any information until he/she chooses
    'a song from the list. 
    '*********************************
    'Variables
    Private media As IWMPMedia
    Private originalArtist As String
    Private originalGenre As String
    Private originalAlbum As String
    Private originalTitle As String
    Private changeAllprompt As Boolean
    Private intApplyToWhichFields As Integer
    '========================================
    Public Sub loadInformation(ByVal title As String, ByVal artist As String, ByVal genre As String, ByVal album As String, ByVal theMedia As IWMPMedia, Optional ByVal nickname As String = "")
        'This updates the information. 
        '====================================
        'title is a string parameter
        'artist is a string parameter
        'genre is a string parameter
        'album is a string parameter
        'media is a media handle
        'nickname is a string parameter
        '--------------------
        'Purpose of This Function:
        'This function will use the information provided,
        'and will load it in the text boxes.
        '*******************************
        'Comments:
        'NickNames: Nicknames are a little special.
        'In order to tell them from the original song,
        'subtitle always precedes with <Yes>.
        '*****************************
        txtTitle.Text = title 'tests to see if the information is valid occurs afterwards.
        ' The original values are kept so cmdOK_Click can tell which fields changed and the
        ' change-all routines can find songs by the old value.
        originalTitle = title
        txtArtist.Text = artist 'tests to see if the information is valid occurs afterwards.
        originalArtist = artist
        txtGenre.Text = genre
        originalGenre = genre
        txtAlbum.Text = album
        originalAlbum = album
        ' 5 is the length of "<Yes>". For example, "<Yes>Sunny" loads as "Sunny". A subtitle
        ' without the marker is shown unchanged.
        If nickname.StartsWith("<Yes>") = True Then
            txtNickName.Text = nickname.Remove(0, 5)
        Else
            txtNickName.Text = nickname
        End If
        media = theMedia
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        pVariables.set_Cancel(True)
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'This updates the information.
        '********************************
        'sender is an object
        'event is a system event argument
        '-------------------------
        'This function will update the information
        'from media into the form. 
        '*********************************
        'Comments:
        'This also will update any changes based upon 
        'the drop down lists in frmPeltazo. This allows 
        'the user to change all instances of any field
        'in the database. 
        '********************************
        If changeAllprompt = True Then
            ' Each changed field adds its own weight: artist 2, genre 4, album 5. Every
            ' combination gives a different sum, so the Select below can tell them apart. For
            ' example, artist plus album is 2 + 5 = 7, and all three is 2 + 4 + 5 = 11. Any new
            ' weight must keep every sum unique.
            intApplyToWhichFields = 0
            'change all code
            If txtArtist.Text <> originalArtist And originalArtist <> "" Then
                'the user wants to change all artists
                intApplyToWhichFields += 2
            End If
            ' A field whose old value was empty is never spread to other songs. Only this song
            ' gets the new value, in the writes after the Select.
            If txtGenre.Text <> originalGenre And originalGenre <> "" Then
                intApplyToWhichFields += 4
            End If
            If txtAlbum.Text <> originalAlbum And originalAlbum <> "" Then
                intApplyToWhichFields += 5
            End If
            Select Case intApplyToWhichFields
                Case 2
                    Call changeAllArtists()
                Case 4
                    Call changeAllGenres()
                Case 5
                    Call changeAllAlbums()
                Case 6
                    Call changeAllArtists()
                    Call changeAllGenres()
                Case 7
                    Call changeAllArtists()
                    Call changeAllAlbums()
                Case 9
                    Call changeAllGenres()
                    Call changeAllAlbums()
                ' Each call shows its own Yes/No prompt, so the user can accept one field and
                ' refuse another.
                Case 11 ' All different
                    Call changeAllArtists()
                    Call changeAllAlbums()
                    Call changeAllGenres()
            End Select
        End If
        ' These writes run every time OK is pressed, even when the user answers No to every
        ' change-all prompt. This song always keeps the edited values.
        media.setItemInfo("Artist", txtArtist.Text)
        media.setItemInfo("Title", txtTitle.Text)
        media.setItemInfo("Genre", txtGenre.Text)
        ' The "<Yes>" marker is written only with a nickname. An empty box stores an empty
        ' subtitle, so the song keeps its title in the grammar.
        If txtNickName.Text = "" Then
            media.setItemInfo("Subtitle", "")
        Else
            media.setItemInfo("Subtitle", "<Yes>" + txtNickName.Text)
        End If
        media.setItemInfo("Album", txtAlbum.Text)
        If txtTitle.Text <> originalTitle Then
            'The user is changing the name and needs an updating of a listbox
            With Forms.frmPeltazo
                ' SongList holds one entry per song, as loadSongList fills it, so the song's entry
                ' under the old title goes and one under the new title comes, also when another
                ' song has either title.
                .SongList.Items.RemoveAt(.SongList.Items.IndexOf(originalTitle))
                .SongList.Items.Add(txtTitle.Text)
            End With
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' This must be called before the form is shown so that the Load checks see the loaded values.
    ''' Leaving out the nickname passes the default "" and loads the same way as an empty nickname.
    ''' </summary>
    Public Function validateEdit(ByVal title As String, ByVal artist As String, ByVal genre As String, ByVal album As String, ByVal theMedia As IWMPMedia, Optional ByVal nickname As String = "") As Boolean
        'This will load the form and call the frmEditInfomation.loadInformation
        '*************************
        'title is a string parameter
        'artist is a string parameter
        'genre is a string parameter
        'album is a string parameter
        'media is a media handle
        'nickname is a string parameter
        '-------------------------
        'Purpose of this function:
        'This function will take the information 
        'and load it.
        '******************************
        If nickname = "" Then
            loadInformation(title, artist, genre, album, theMedia)
        Else
            loadInformation(title, artist, genre, album, theMedia, nickname)
        End If
    End Function

    Private Sub txtArtist_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArtist.KeyDown
        'This function exists for accessibility
        '****************************
        'sender is the object sending a query.
        'e contains a keyword denoting a specific key.
        '--------------------------------------------
        'Purpose of this Subroutine:
        'This sends a value to the OK button
        'to save the artist as keyword enter
        '*******************************
        If e.KeyCode = Keys.Enter Then
            'user pressed enter. Validate if necessary and close
            Call cmdOK_Click(sender, e)
        End If
    End Sub

    Private Sub frmEditInfomation_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Purpose of this Subroutine:
        'This checks to see if the form focus is on itself. 
        'if it isn't, it puts the focus on itself, otherwise
        Call setFormFocus(Me)
    End Sub


    ''' <summary>
    ''' Enter saves exactly as OK does, including any change-all prompts, and then closes the form.
    ''' </summary>
    Private Sub txtTitle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyDown
        'This exists for accessibility and speed
        '*****************************
        'sender contains an object that queries this subroutine
        'e contains a key word corresponding to the key being pressed
        '-------------------------------------------------------
        'Purpose of this Subroutine:
        'To allow a user to type fast with accessibility, hitting enter will save the recent
        'change. The decision was made that hitting enter should save the current entry
        'because there already was a confirmation prompt.
        '**************************************************************
        If e.KeyCode = Keys.Enter Then
            'user pressed enter. Validate if necessary and close
            Call cmdOK_Click(sender, e)
        End If
    End Sub

    Private Sub txtNickName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNickName.KeyDown
        'This exists for accessibility and speed
        '*****************************
        'sender contains an object that queries this subroutine
        'e contains a key word corresponding to the key being pressed
        '-------------------------------------------------------
        'Purpose of this Subroutine:
        'To allow a user to type fast with accessibility, hitting enter will save the recent
        'change. The decision was made that hitting enter should save the current entry
        'because there already was a confirmation prompt.
        '************************************************************
        If e.KeyCode = Keys.Enter Then
            'user pressed enter. Validate if necessary and close
            Call cmdOK_Click(sender, e)
        End If
    End Sub

    Private Sub txtGenre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGenre.KeyDown
        'This exists for accessibility and speed
        '*****************************
        'sender contains an object that queries this subroutine
        'e contains a key word corresponding to the key being pressed
        '-------------------------------------------------------
        'Purpose of this Subroutine:
        'To allow a user to type fast with accessibility, hitting enter will save the recent
        'change.
        '************************************************************
        If e.KeyCode = Keys.Enter Then
            'user pressed enter. Validate if necessary and close
            Call cmdOK_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The checks run only once, at Load, so loadInformation must be called before the form is
    ''' shown. The status labels only warn the user. cmdOK_Click saves whatever is in the boxes.
    ''' Album has no status label and is not checked here.
    ''' </summary>
    Private Sub frmEditInfomation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This is called when the frmEditInformation loads.
        '*********************************************
        'sender is the object that queries this function
        'e is a system event
        '-------------------------------------------------------
        'Purpose of this Subroutine:
        'This loads to ensure that the information loading and checking 
        'process is successful. The form gets the information from 
        'the setter initially
        '*******************************************************
        Dim valid As Boolean = True
        setFormFocus(Me) 'check to see if form is on focus
        If validString(txtTitle.Text) = valid Then   ' test if its valid
            titleStatus.Visible = False
        Else
            titleStatus.Text = getValidStringErrorMsg()
            titleStatus.Visible = True   ' False in case of error, else true  
        End If
        If validString(txtArtist.Text) = valid Then   ' test if its valid
            artistStatus.Visible = False
        Else
            artistStatus.Text = getValidStringErrorMsg()
            artistStatus.Visible = True   ' False in case of error, else true  
        End If
        If validString(txtNickName.Text) = valid Then   ' test if its valid
            nicknameStatus.Visible = False
        Else
            'nickname status handler 
            If getValidStringErrorMsg() = "Empty." Then
                'It is not an issue if they do not have a nickname.  
                nicknameStatus.Visible = False
            Else
                nicknameStatus.Text = getValidStringErrorMsg()
                nicknameStatus.Visible = True   ' False in case of error, else true  
            End If

        End If
        If validString(txtGenre.Text) = valid Then   ' test if its valid
            genreStatus.Visible = False
        Else
            genreStatus.Text = getValidStringErrorMsg()
            genreStatus.Visible = True   ' False in case of error, else true  
        End If
    End Sub

    Private Sub txtAlbum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlbum.KeyDown
        'This exists for accessibility and speed
        '*****************************
        'sender contains an object that
        'queries this subroutine
        'e contains a key word corresponding
        'to the key being pressed
        '-------------------------------------------------------
        'Purpose of this Subroutine:
        'To allow a user to type fast
        'with accessibility, 
        'hitting enter will save the recent
        'change. The decision was made 
        'that hitting enter should 
        'save the current entry
        'because there already was a confirmation prompt.
        '************************************************************
        If e.KeyCode = Keys.Enter Then
            'user pressed enter. Validate if necessary and close
            Call cmdOK_Click(sender, e)
        End If
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        'Purpose; shows the help information. 
        Dim helpData As String
        helpData = "Too long: A given field must be no more than 35 characters long." & vbCrLf & "This keeps the accuracy of speech high." & vbCrLf & "Invalid Characters: Certain characters are not allowed in a field." & vbCrLf & "They are ! @ # $ % ^ & * ~ _ / < >"
        MsgBox(helpData, MsgBoxStyle.OkOnly, "Edit Help")
    End Sub

    Private Sub txtArtist_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArtist.TextChanged
        ' Setting Text in loadInformation also raises these events, so this flag can be True
        ' before the user types anything. The comparisons with the original values in cmdOK_Click
        ' decide what is actually spread.
        changeAllprompt = True
    End Sub
    Private Sub txtGenre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGenre.TextChanged
        changeAllprompt = True
    End Sub
    Private Sub txtAlbum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlbum.TextChanged
        changeAllprompt = True
    End Sub

    Private Sub changeAllArtists()
        'Purpose: When the user changes an artist, ask if they want the others changed
        Dim peltazoPlayer As AxWMPLib.AxWindowsMediaPlayer
        Dim msgboxInfo As String
        Dim mediaList As IWMPPlaylist
        Dim i As Integer
        peltazoPlayer = pVariables.get_MediaPlayer
        msgboxInfo = "Do you wish to change all songs with the artist " & originalArtist & vbCrLf & " to the artist " & txtArtist.Text & "?"
        If MsgBox(msgboxInfo, MsgBoxStyle.YesNo, "Change All Entries?") = MsgBoxResult.Yes Then
            ' getByAttribute matches the old value exactly, so songs whose text differs even
            ' slightly are left alone. The song being edited is in this list too and is written
            ' again by cmdOK_Click.
            mediaList = peltazoPlayer.mediaCollection.getByAttribute("Artist", originalArtist)
            For i = 0 To mediaList.count - 1
                mediaList.Item(i).setItemInfo("Artist", txtArtist.Text)
            Next
            ' From here on, errors are skipped. If the old artist is not in ArtistList, IndexOf
            ' gives -1 and RemoveAt fails quietly. The media writes above run before this line, so
            ' their errors are not skipped.
            On Error Resume Next
            With Forms.frmPeltazo
                .ArtistList.Items.RemoveAt(.ArtistList.Items.IndexOf(originalArtist))
                If .ArtistList.Items.Contains(txtArtist.Text) = False Then .ArtistList.Items.Add(txtArtist.Text)
            End With
        End If
    End Sub
    Private Sub changeAllGenres()
        'Purpose: When the user changes a genre, ask if they want the others changed
        Dim peltazoPlayer As AxWMPLib.AxWindowsMediaPlayer
        Dim msgboxInfo As String
        Dim mediaList As IWMPPlaylist
        Dim i As Integer
        peltazoPlayer = pVariables.get_MediaPlayer
        msgboxInfo = "Do you wish to change all songs with the genre " & originalGenre & vbCrLf & " to the genre " & txtGenre.Text & "?"
        If MsgBox(msgboxInfo, MsgBoxStyle.YesNo, "Change All Entries?") = MsgBoxResult.Yes Then
            ' The same exact match on the old genre applies here. All matching songs are rewritten
            ' before the genre list is touched.
            mediaList = peltazoPlayer.mediaCollection.getByAttribute("genre", originalGenre)
            For i = 0 To mediaList.count - 1
                mediaList.Item(i).setItemInfo("genre", txtGenre.Text)
            Next
            With Forms.frmPeltazo
                ' The old genre must be in GenreList. If it is not, IndexOf returns -1 and
                ' RemoveAt raises an error, because this routine has no On Error line.
                .GenreList.Items.RemoveAt(.GenreList.Items.IndexOf(originalGenre))
                If .GenreList.Items.Contains(txtGenre.Text) = False Then .GenreList.Items.Add(txtGenre.Text)
            End With
        End If
    End Sub

    Private Sub changeAllAlbums()
        'Purpose: When the user changes an album, ask if they want the others changed
        Dim peltazoPlayer As AxWMPLib.AxWindowsMediaPlayer
        Dim msgboxInfo As String
        Dim mediaList As IWMPPlaylist
        Dim i As Integer
        peltazoPlayer = pVariables.get_MediaPlayer
        msgboxInfo = "Do you wish to change all songs with the album " & originalAlbum & vbCrLf & " to the album " & txtAlbum.Text & "?"
        If MsgBox(msgboxInfo, MsgBoxStyle.YesNo, "Change All Entries?") = MsgBoxResult.Yes Then
            mediaList = peltazoPlayer.mediaCollection.getByAttribute("album", originalAlbum)
            For i = 0 To mediaList.count - 1
                mediaList.Item(i).setItemInfo("album", txtAlbum.Text)
            Next
            With Forms.frmPeltazo
                ' The old album must be in AlbumList. If it is not, IndexOf returns -1 and
                ' RemoveAt raises an error.
                .AlbumList.Items.RemoveAt(.AlbumList.Items.IndexOf(originalAlbum))
                If .AlbumList.Items.Contains(txtAlbum.Text) = False Then .AlbumList.Items.Add(txtAlbum.Text)
            End With
        End If

    End Sub

End Class
