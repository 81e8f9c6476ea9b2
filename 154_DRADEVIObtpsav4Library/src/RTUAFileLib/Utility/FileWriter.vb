' Writes output files and replaces any existing file at the path: either text as UTF-8 followed by
' one line break, or a byte array written unchanged.
Imports System.IO

Namespace RTUAFileLib.Utility
    Public Class FileWriter

        Public Shared Sub TextWrite(filePath As String, strData As String)

            ' With Encoding.UTF8 the StreamWriter writes a byte-order mark first, and WriteLine
            ' adds Environment.NewLine after the data.
            Using sw As StreamWriter = New StreamWriter(filePath, False, System.Text.Encoding.UTF8)
                sw.WriteLine(strData)
                GoTo END_JAGE
            End Using


END_JAGE:
        End Sub

        Public Shared Sub FuncDecodeTextWrite(filePath As String, TextData As Byte())
            Using fs As FileStream = New FileStream(filePath, FileMode.Create)
                Using writer As BinaryWriter = New BinaryWriter(fs)
                    writer.Write(TextData)
                    writer.Close()
                    fs.Close()
                    GoTo END_JAGE
                End Using
            End Using



END_JAGE:
        End Sub
    End Class
End Namespace
