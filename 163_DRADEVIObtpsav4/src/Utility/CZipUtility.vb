' Unpacks a zip archive into a folder and packs a folder's top-level files into a zip beside it,
' using SharpZipLib. ExtractZip reads entries one at a time, creating each entry's folder and
' copying its bytes through a 2 KB buffer. Every output path is resolved through GetEntryPath.
' CompressZip hands the whole folder to FastZip.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Namespace Utility
    Public Class CZipUtility


        Public Shared Sub ExtractZip(ByVal targetFileName As String, ByVal targetFolder As String)

            Dim FileName As String = targetFileName

            Using s As ZipInputStream = New ZipInputStream(File.OpenRead(FileName))

                Dim theEntry As ZipEntry = s.GetNextEntry()
                While theEntry IsNot Nothing

                    Dim directoryName As String = Path.GetDirectoryName(theEntry.Name)
                    Dim fileSize As String = Path.GetFileName(theEntry.Name)

                    ' create directory
                    If directoryName.Length > 0 Then
                        Directory.CreateDirectory(GetEntryPath(targetFolder, directoryName))
                    End If

                    ' fileSize holds the file-name part of the entry, which is empty for a
                    ' directory entry such as "docs/"; that entry then only creates its folder.
                    If fileSize.Equals(String.Empty) = False Then
                        Using streamWriter As FileStream = File.Create(GetEntryPath(targetFolder, theEntry.Name))
                            Dim size As Integer = 2048
                            Dim data As Byte() = New Byte(size - 1) {}

                            Do
                                ' Read returns 0 at the end of the current entry, not of the
                                ' archive, so this loop stops per entry and GetNextEntry moves on.
                                size = s.Read(data, 0, data.Length)
                                If size > 0 Then
                                    streamWriter.Write(data, 0, size)
                                Else
                                    Exit Do
                                End If
                            Loop

                        End Using
                    End If

                    theEntry = s.GetNextEntry()
                End While
            End Using

        End Sub

        Private Shared Function GetEntryPath(ByVal baseFolder As String, ByVal entryName As String) As String
            ' The appended "\" gives basePath a trailing separator, so a sibling such as "C:\out2"
            ' fails the StartsWith check for "C:\out". An entry that resolves outside, such as
            ' "..\x.txt", throws IOException and ends extraction, and files already written stay
            ' in place.
            Dim basePath As String = Path.GetFullPath(baseFolder + "\")
            Dim fullPath As String = Path.GetFullPath(Path.Combine(basePath, entryName))
            If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                Throw New IOException("Zip entry is outside the target folder: " + entryName)
            End If
            Return fullPath
        End Function


        ''' <summary>
        ''' フォルダ内のファイルを、フォルダと同じ名前の ZIP ファイル(フォルダ名 + ".zip")にまとめる。
        ''' </summary>
        Public Shared Sub CompressZip(ByVal targetFolder As String)
            ' Trimming trailing separators makes "C:\a\b\" produce "C:\a\b.zip" next to the
            ' folder. Recurse is False, so files in subfolders are not included.
            Dim folder As String = Path.GetFullPath(targetFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
            Dim zip As New FastZip()
            zip.CreateZip(folder & ".zip", folder, False, Nothing)
        End Sub

    End Class
End Namespace
