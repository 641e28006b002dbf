' Stands in for the Microsoft Scripting Runtime (COM, scrrun.dll): FileSystemObject and TextStream,
' the members the program calls, over System.IO. Paths are passed on exactly as the program writes
' them, so every API sees the same name.
Namespace Scripting

    Public Class FileSystemObject

        Public Function FileExists(ByVal FileSpec As String) As Boolean
            Return System.IO.File.Exists(FileSpec)
        End Function

        Public Function FolderExists(ByVal FolderSpec As String) As Boolean
            Return System.IO.Directory.Exists(FolderSpec)
        End Function

        Public Sub CreateFolder(ByVal Path As String)
            System.IO.Directory.CreateDirectory(Path)
        End Sub

        Public Sub CopyFile(ByVal Source As String, ByVal Destination As String, Optional ByVal OverWriteFiles As Boolean = True)
            System.IO.File.Copy(Source, Destination, OverWriteFiles)
        End Sub

        Public Sub MoveFile(ByVal Source As String, ByVal Destination As String)
            System.IO.File.Move(Source, Destination)
        End Sub

        ''' <summary>Force also deletes a read-only file.</summary>
        Public Sub DeleteFile(ByVal FileSpec As String, Optional ByVal Force As Boolean = False)
            If Force Then System.IO.File.SetAttributes(FileSpec, System.IO.FileAttributes.Normal)
            System.IO.File.Delete(FileSpec)
        End Sub

        ''' <summary>Unicode False writes the ANSI text of this host (UTF-8, no byte order mark).</summary>
        Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True, Optional ByVal Unicode As Boolean = False) As TextStream
            Dim lArquivo As New System.IO.FileStream(FileName, If(Overwrite, System.IO.FileMode.Create, System.IO.FileMode.CreateNew))
            Return New TextStream(New System.IO.StreamWriter(lArquivo, If(Unicode, System.Text.Encoding.Unicode, New System.Text.UTF8Encoding(False))))
        End Function

    End Class

    Public Class TextStream

        Private ReadOnly lEscritor As System.IO.StreamWriter

        Friend Sub New(ByVal pEscritor As System.IO.StreamWriter)
            lEscritor = pEscritor
            lEscritor.NewLine = vbCrLf
        End Sub

        Public Sub WriteLine(Optional ByVal Text As String = "")
            lEscritor.WriteLine(Text)
        End Sub

        Public Sub Close()
            lEscritor.Close()
        End Sub

    End Class

End Namespace
