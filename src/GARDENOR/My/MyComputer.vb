Namespace My

    ''' <summary>
    ''' Mono's My.Computer.FileSystem throws on the calls that take a UIOption (it treats the source
    ''' file as a folder), so those calls go to Microsoft.VisualBasic.FileIO.FileSystem, which
    ''' handles them.
    ''' </summary>
    Partial Friend Class MyComputer

        Public Shadows ReadOnly Property FileSystem As New MyFileSystem

        Friend Class MyFileSystem
            Public Sub DeleteFile(ByVal file As String, ByVal showUI As FileIO.UIOption, ByVal recycle As FileIO.RecycleOption, ByVal onUserCancel As FileIO.UICancelOption)
                FileIO.FileSystem.DeleteFile(file, showUI, recycle, onUserCancel)
            End Sub

            ''' <summary>
            ''' A file copied onto itself is refused, as the real member does; Mono's would empty it.
            ''' </summary>
            Public Sub CopyFile(ByVal source As String, ByVal destination As String, ByVal showUI As FileIO.UIOption, ByVal onUserCancel As FileIO.UICancelOption)
                If IO.Path.GetFullPath(source.Replace("\"c, IO.Path.DirectorySeparatorChar)) = IO.Path.GetFullPath(destination.Replace("\"c, IO.Path.DirectorySeparatorChar)) Then Throw New IO.IOException("The source and destination are the same file.")
                FileIO.FileSystem.CopyFile(source, destination, showUI, onUserCancel)
            End Sub

            Public Sub MoveFile(ByVal source As String, ByVal destination As String, ByVal showUI As FileIO.UIOption, ByVal onUserCancel As FileIO.UICancelOption)
                FileIO.FileSystem.MoveFile(source, destination, showUI, onUserCancel)
            End Sub
        End Class
    End Class
End Namespace
