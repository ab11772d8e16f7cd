' Stand-in for Microsoft Shell Controls And Automation (Shell32, shell32.dll), the Windows shell's
' Shell.Application object: BrowseForFolder shows a folder dialog, and ControlPanelItem writes the
' control panel applet it would open to standard output.
Imports System.Runtime.InteropServices

Namespace Shell32

    Public Class Shell
        ''' <summary>
        ''' Asks for a folder under the title. Nothing when the dialog is cancelled.
        ''' </summary>
        Public Function BrowseForFolder(ByVal Hwnd As Integer, ByVal Title As String, ByVal Options As Integer, Optional ByVal RootFolder As Object = Nothing) As Folder2
            Using dialog As New FolderBrowserDialog()
                dialog.Description = Title
                If dialog.ShowDialog() <> DialogResult.OK OrElse dialog.SelectedPath = "" Then Return Nothing
                Return New Folder2(dialog.SelectedPath)
            End Using
        End Function

        Public Sub ControlPanelItem(ByVal bstrDir As String)
            Console.WriteLine("ControlPanelItem: " & bstrDir)
        End Sub
    End Class

    ''' <summary>
    ''' The class CreateObject("Shell.Application") makes.
    ''' </summary>
    <ProgId("Shell.Application")>
    Public Class ShellClass
        Inherits Shell
    End Class

    Public Class Folder2
        Private ReadOnly pSelf As FolderItem

        Friend Sub New(ByVal path As String)
            pSelf = New FolderItem(path)
        End Sub

        ''' <summary>
        ''' The folder as an item of its parent.
        ''' </summary>
        Public ReadOnly Property Self As FolderItem
            Get
                Return pSelf
            End Get
        End Property
    End Class

    Public Class FolderItem
        Private ReadOnly pPath As String

        Friend Sub New(ByVal path As String)
            pPath = path
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return pPath
            End Get
        End Property
    End Class

End Namespace
