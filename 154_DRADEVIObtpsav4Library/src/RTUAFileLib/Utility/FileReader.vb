' Loads a whole file in one call, either as text decoded as UTF-8 or as its raw bytes.
Option Strict On
Option Explicit On

Imports System.IO

Namespace RTUAFileLib.Utility
    Public Class FileReader

        Public Shared Function ReadTextFile(ByVal filePath As String) As String

            Dim textData As String

            ' テキストファイルの読み込み
            Using sr As New System.IO.StreamReader(filePath, System.Text.Encoding.UTF8)
                textData = sr.ReadToEnd()
            End Using

            Return textData

        End Function

        Public Shared Function ReadBinFile(ByVal filePath As String) As Byte()
            Dim binData As Byte()
            ' バイナリファイルの読み込み
            Using fs As New FileStream(filePath, FileMode.Open, FileAccess.Read)
                Using br As New BinaryReader(fs)
                    ' The length is converted with CInt, so a file longer than Integer.MaxValue
                    ' bytes throws OverflowException. The GoTo leaves both Using blocks, which
                    ' still dispose the reader and the stream.
                    binData = br.ReadBytes(CInt(fs.Length))
                    GoTo END_JAGE
                End Using
            End Using


END_JAGE:
            Return binData

        End Function


    End Class
End Namespace
