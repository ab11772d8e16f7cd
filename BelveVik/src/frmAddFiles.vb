Option Strict Off
Option Explicit On

Partial Public Class frmAddFiles

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' ******************************************************************************************
        ' BROWSE PC FOR FOLDER(S)
        ' ******************************************************************************************
        Dim sf
        Dim objFSO
        Dim objFolder As Shell32.Folder2
        Dim folder As Scripting.Folder
        Dim subFolder As Scripting.Folder
        ' create the shell object
        sf = CreateObject("Shell.Application")
        objFSO = CreateObject("Scripting.FileSystemObject")
        ' open the "Browse for Folder" dialog box of Windows from our application
        ' This what will allow the user to select the folder from a nice graphical hierarchical
        ' tree representatiopn
        ' objFolder will contain the reference to the object representating the chosen folder
        ' the first parameter set to "handle" of the window : 0 if is main application
        ' the second parameter is the text displayed above the tree: our message to the user
        objFolder = sf.BrowseForFolder(0, "Example", 0)
        ' make sure he user has selected a folder before he presses the OK button
        ' objFolder will be empty if the user pressed CANCEL or Esc to close the dialog
        ' window without choosing any folder
        If objFolder Is Nothing Then
            ' On cancel the dialog stays open and nothing is added.
            Exit Sub
        End If
        ' get the object corresponding to the folder
        folder = objFSO.GetFolder(objFolder.Self.Path)
        If Not folder Is Nothing Then
            ' The chosen folder is always added first, then its subfolders if the box is ticked.
            Forms.frmPeltazo.UpdateLibrary(folder)
            ' includeSubFolders update library
            If cksubFolders.Checked = True Then
                ' SubFolders yields only the direct children of the chosen folder. Deeper levels
                ' are not visited.
                For Each subFolder In folder.SubFolders
                    Forms.frmPeltazo.UpdateLibrary(subFolder)
                Next subFolder
            End If
        End If
        folder = Nothing
        sf = Nothing
        objFSO = Nothing
        subFolder = Nothing
        objFolder = Nothing
        ' The form closes only after a folder was chosen, whether or not the library update added
        ' anything.
        Me.Close()
    End Sub

    Private Sub frmAddFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ******************************************************************************************
        ' INITIALIZE FORM WITH INCLUDE SUBFOLDERS AS TRUE IF THATS WHAT PREFERENCES ARE SET AT
        ' ******************************************************************************************
        If pVariables.get_IncludeSubfolders = True Then
            ' Setting Checked here raises CheckedChanged, so loading also writes the preference
            ' back and calls updateAIEKONpref. A false preference leaves the designer default,
            ' which is unchecked.
            cksubFolders.Checked = True
        End If
        ' assign this form to frmAdd ...this just sets where to look for the object frmAdd when its referred to the rest
        ' of the program
        Forms.frmAdd = Me
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        ' ******************************************************************************************
        ' BROWSE PC FOR SINGLE FILE
        ' ******************************************************************************************
        If fileOpen.ShowDialog = DialogResult.OK Then
            ' This only fills in the path. Nothing is added until OK is clicked.
            txtFile.Text = fileOpen.FileName
            lblStatus.Text = "Click OK to add the selected files to the media collection."
        End If
    End Sub

    Private Sub cksubFolders_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cksubFolders.CheckedChanged
        ' ******************************************************************************************
        ' SET INCLUDE SUB FOLDERS
        ' ******************************************************************************************
        pVariables.set_IncludeSubfolders(cksubFolders.Checked)
        ' Runs on every toggle, including the one raised during form load, so the choice is saved
        ' without pressing OK.
        updateAIEKONpref()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' ******************************************************************************************
        ' CLICKED OK TO ADD A FILE
        ' ******************************************************************************************
        If txtFile.Enabled = True And txtFile.Text <> "" Then
            ' The text box can be edited, so a typed path is added as well. An empty box adds
            ' nothing, but OK still closes the form.
            pVariables.get_MediaPlayer.mediaCollection.add(txtFile.Text)
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' ******************************************************************************************
        ' CANCEL ADD FILE 
        ' ******************************************************************************************
        Me.Close()
    End Sub
End Class
