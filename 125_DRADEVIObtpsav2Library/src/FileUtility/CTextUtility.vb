Imports System.IO
Imports System.Text

Namespace FileUtility
    ''' <summary>
    ''' Text file output.
    ''' </summary>
    Public Class CTextUtility
        ''' <summary>
        ''' Writes the whole text of _Text to _FileName in _Encoding, replacing an existing file.
        ''' Errors are left to the caller.
        ''' </summary>
        Public Shared Sub WriteStringBuilderFile(ByVal _FileName As String, ByVal _Text As StringBuilder, ByVal _Encoding As Encoding)
            File.WriteAllText(_FileName, _Text.ToString(), _Encoding)
        End Sub
    End Class
End Namespace
