' Extracts a ZIP file into a folder with SharpZipLib, reading entries in order from a
' ZipInputStream. IsInsideFolder checks each entry's target path first, and entries whose resolved
' path falls outside the folder are skipped without any error. Errors such as a missing ZIP file
' propagate to the caller.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Namespace Utility
    ''' <summary>
    ''' zip圧縮・展開を行うクラス(ファイル名のチェックなどない)
    ''' </summary>
    Public Class CZipUtility
        ' ADD STR 開発工程No1127 2013/12/12 V5.3 objectSign対応のため変更 -------------------------------------------->>>>>
#Region "ZIP展開処理"
        ''' <summary>
        ''' ZIPファイル展開処理
        ''' </summary>
        ''' <param name="targetFileName">　展開対象のZIPファイル(フルパスで指定 例)C:\a.zip</param>
        ''' <param name="targetFolder">　展開先フォルダパス( 登録されているファイルがweb_convert.comの場合、 targetFolder = "C:\temp"　とすると  C:\temp\web_convert.comが生成される)</param>
        Public Shared Sub ExtractZip(ByVal targetFileName As String, ByVal targetFolder As String)
            Dim zipFileName As String = targetFileName

            Using zis As New ZipInputStream(File.OpenRead(zipFileName))
                Dim theEntry As ZipEntry = zis.GetNextEntry

                While Not theEntry Is Nothing
                    Dim directoryName As String = Path.GetDirectoryName(theEntry.Name)
                    Dim fileName As String = Path.GetFileName(theEntry.Name)
                    ' Example: with targetFolder C:\temp, an entry named ..\x.txt resolves to
                    ' C:\x.txt and is skipped, while sub\a.txt resolves inside and is extracted to
                    ' C:\temp\sub\a.txt.
                    Dim isInside As Boolean = IsInsideFolder(targetFolder, targetFolder & "\" & theEntry.Name)

                    ' 展開先にフォルダを作成する
                    If isInside AndAlso directoryName.Length > 0 Then
                        Directory.CreateDirectory(targetFolder & "\" & directoryName)
                    End If

                    ' ファイルの解凍
                    If isInside AndAlso Not fileName.Equals(String.Empty) Then
                        ' Directory entries have an empty file name and only create folders;
                        ' File.Create overwrites a file that already exists.
                        Using streamWriter As FileStream = File.Create(targetFolder & "\" & theEntry.Name)
                            Dim size As Integer = 2048
                            Dim theData(size - 1) As Byte

                            While True
                                ' Read returns bytes of the current entry only, and 0 at its end,
                                ' so this loop copies one entry in chunks of up to 2048 bytes.
                                size = zis.Read(theData, 0, theData.Length)
                                If size > 0 Then
                                    streamWriter.Write(theData, 0, size)
                                Else
                                    Exit While
                                End If
                            End While
                        End Using
                    End If

                    theEntry = zis.GetNextEntry
                End While
            End Using
        End Sub

        ''' <summary>
        ''' 指定パスが展開先フォルダ配下にあるかを判定する
        ''' </summary>
        Private Shared Function IsInsideFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
            Dim basePath As String = Path.GetFullPath(baseFolder & "\")
            Dim fullPath As String = Path.GetFullPath(candidate)
            ' A trailing separator is added to both paths, so the folder itself counts as inside
            ' and a sibling such as C:\temp2 does not pass as inside C:\temp; the comparison
            ' ignores case.
            Return (fullPath & "\").StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        End Function
#End Region
    End Class

    ' ADD END 開発工程No1127 2013/12/12 --------------------------------------------------------------------------------<<<<<

End Namespace
