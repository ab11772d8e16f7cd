' Stand-in for the Microsoft Scripting Runtime (Scripting, scrrun.dll): the FileSystemObject's
' folders and files, over System.IO.
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        ''' <summary>
        ''' Raises DirectoryNotFoundException (error 76, path not found) for a missing folder.
        ''' </summary>
        Public Function GetFolder(ByVal FolderPath As String) As Folder
            Dim info As New DirectoryInfo(FolderPath)
            If Not info.Exists Then Throw New DirectoryNotFoundException("Path not found: " & FolderPath)
            Return New Folder(info)
        End Function
    End Class

    ''' <summary>
    ''' A folder. Files and SubFolders are what is directly inside it now, in name order.
    ''' </summary>
    Public Class Folder
        Private ReadOnly info As DirectoryInfo

        Friend Sub New(ByVal info As DirectoryInfo)
            Me.info = info
        End Sub

        Public ReadOnly Property Path As String
            Get
                Dim full As String = info.FullName
                If full.Length > 1 Then full = full.TrimEnd(IO.Path.DirectorySeparatorChar)
                Return full
            End Get
        End Property

        Public ReadOnly Property Files As IEnumerable(Of File)
            Get
                Return info.GetFiles().OrderBy(Function(f) f.Name, StringComparer.OrdinalIgnoreCase).Select(Function(f) New File(f.FullName)).ToList()
            End Get
        End Property

        Public ReadOnly Property SubFolders As IEnumerable(Of Folder)
            Get
                Return info.GetDirectories().OrderBy(Function(d) d.Name, StringComparer.OrdinalIgnoreCase).Select(Function(d) New Folder(d)).ToList()
            End Get
        End Property
    End Class

    Public Class File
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
