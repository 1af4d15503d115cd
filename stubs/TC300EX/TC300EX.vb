' Stand-in for TC300EX.exe, the outside Windows tool that decodes and encodes the phone's firmware
' images. It is not the real tool and knows nothing of the real image format: its images are zip
' archives holding a bin\ and a data\ folder.
'   TC300EX /DECODE /FILENAME=<image> /BIN=<folder> /DATA=<folder>   unpacks an image
'   TC300EX /ENCODE /FILENAME=<image> /BIN=<folder> /DATA=<folder>   packs the folders into an image
Imports System.IO
Imports System.IO.Compression

Module TC300EX

    Function Main(ByVal args As String()) As Integer

        Dim strMode As String = "", strFile As String = "", strBin As String = "", strData As String = ""
        For Each strArg As String In args
            Dim intEq As Integer = InStr(strArg, "=")
            Select Case UCase(If(intEq > 0, Left(strArg, intEq - 1), strArg))
                Case "/DECODE", "/ENCODE" : strMode = UCase(strArg)
                Case "/FILENAME" : strFile = Mid(strArg, intEq + 1)
                Case "/BIN" : strBin = Mid(strArg, intEq + 1)
                Case "/DATA" : strData = Mid(strArg, intEq + 1)
            End Select
        Next
        If strMode = "" Or strFile = "" Or strBin = "" Or strData = "" Then
            Console.Error.WriteLine("usage: TC300EX /DECODE|/ENCODE /FILENAME=<image> /BIN=<folder> /DATA=<folder>")
            Return 1
        End If

        If strMode = "/DECODE" Then
            Using zip As ZipArchive = ZipFile.OpenRead(strFile)
                For Each entry As ZipArchiveEntry In zip.Entries
                    Dim intSlash As Integer = InStr(entry.FullName, "/")
                    If intSlash = 0 Or entry.Name = "" Then Continue For
                    Dim strTarget As String = Path.Combine(If(Left(entry.FullName, intSlash - 1) = "bin", strBin, strData), Mid(entry.FullName, intSlash + 1))
                    Directory.CreateDirectory(Path.GetDirectoryName(strTarget))
                    entry.ExtractToFile(strTarget, True)
                Next
            End Using
        Else
            If File.Exists(strFile) Then File.Delete(strFile)
            Using zip As ZipArchive = ZipFile.Open(strFile, ZipArchiveMode.Create)
                For Each strPart As String() In {New String() {"bin", strBin}, New String() {"data", strData}}
                    Dim strRoot As String = Path.GetFullPath(strPart(1))
                    For Each strPath As String In Directory.GetFiles(strRoot, "*", SearchOption.AllDirectories)
                        zip.CreateEntryFromFile(strPath, strPart(0) & "/" & Mid(strPath, Len(strRoot) + 2).Replace("\", "/"))
                    Next
                Next
            End Using
        End If
        Console.WriteLine(strMode & " " & strFile & ": done")
        Return 0

    End Function

End Module
