' Stand-in for My.Computer.FileSystem of Visual Basic's run-time library. Mono's copy of it takes
' DeleteFile(file, showUI, recycle) for DeleteDirectory and throws, which ends decoding and encoding.
' This class hands every call that the program makes on to the library's own
' Microsoft.VisualBasic.FileIO.FileSystem, whose DeleteFile deletes the file.
Imports System.Collections.ObjectModel
Imports Microsoft.VisualBasic.FileIO

Namespace My

    Partial Friend Class MyComputer

        ''' <summary>
        ''' Only these members are offered, each passing its arguments unchanged to
        ''' FileIO.FileSystem. The library's My.Computer.FileSystem has many more, such as
        ''' ReadAllText and MoveFile, so a call to any other member does not compile against this
        ''' stub.
        ''' </summary>
        Private ReadOnly mFileSystem As New FileSystemStandIn

        Public Shadows ReadOnly Property FileSystem() As FileSystemStandIn
            Get
                Return mFileSystem
            End Get
        End Property

    End Class

    Friend Class FileSystemStandIn

        Public Sub CopyDirectory(ByVal sourceDirectoryName As String, ByVal destinationDirectoryName As String, ByVal overwrite As Boolean)
            FileIO.FileSystem.CopyDirectory(sourceDirectoryName, destinationDirectoryName, overwrite)
        End Sub

        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, Optional ByVal overwrite As Boolean = False)
            FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName, overwrite)
        End Sub

        Public Sub CreateDirectory(ByVal directory As String)
            FileIO.FileSystem.CreateDirectory(directory)
        End Sub

        Public Sub DeleteDirectory(ByVal directory As String, ByVal onDirectoryNotEmpty As DeleteDirectoryOption)
            FileIO.FileSystem.DeleteDirectory(directory, onDirectoryNotEmpty)
        End Sub

        Public Sub DeleteFile(ByVal file As String, ByVal showUI As UIOption, ByVal recycle As RecycleOption)
            FileIO.FileSystem.DeleteFile(file, showUI, recycle)
        End Sub

        Public Function DirectoryExists(ByVal directory As String) As Boolean
            Return FileIO.FileSystem.DirectoryExists(directory)
        End Function

        Public Function FileExists(ByVal file As String) As Boolean
            Return FileIO.FileSystem.FileExists(file)
        End Function

        Public Function GetFileInfo(ByVal file As String) As IO.FileInfo
            Return FileIO.FileSystem.GetFileInfo(file)
        End Function

        Public Function GetFiles(ByVal directory As String, ByVal searchType As SearchOption, ByVal ParamArray wildcards As String()) As ReadOnlyCollection(Of String)
            Return FileIO.FileSystem.GetFiles(directory, searchType, wildcards)
        End Function

        Public Function ReadAllBytes(ByVal file As String) As Byte()
            Return FileIO.FileSystem.ReadAllBytes(file)
        End Function

        Public Sub WriteAllBytes(ByVal file As String, ByVal data As Byte(), ByVal append As Boolean)
            FileIO.FileSystem.WriteAllBytes(file, data, append)
        End Sub

        Public Sub WriteAllText(ByVal file As String, ByVal text As String, ByVal append As Boolean)
            FileIO.FileSystem.WriteAllText(file, text, append)
        End Sub

    End Class

End Namespace
