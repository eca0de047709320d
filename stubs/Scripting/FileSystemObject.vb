' Stand-in for the Windows COM component Scripting.FileSystemObject, which AutoBackup makes with
' CreateObject to count a map's backup files. Only what the program calls is here: GetFolder and
' that folder's Files.Count, counting the real files of the folder.

<Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function GetFolder(ByVal folderPath As String) As Folder
        Return New Folder(folderPath)
    End Function
End Class

Public Class Folder
    Private ReadOnly folderPath As String

    ''' <summary>
    ''' The program writes its paths with backslashes.
    ''' </summary>
    Public Sub New(ByVal folderPath As String)
        Me.folderPath = folderPath.Replace("\", IO.Path.DirectorySeparatorChar)
    End Sub

    Public ReadOnly Property Files As List(Of String)
        Get
            Return New List(Of String)(IO.Directory.GetFiles(folderPath))
        End Get
    End Property
End Class
