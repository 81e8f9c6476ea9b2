' Finds a cached WSDL file under dataFolder\WsdlCache\hostAddress and returns that folder through
' outFolder.
Namespace ComSequence
    Public Class CWsdlController
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean

            Dim destinationFolder As String = dataFolder & "\WsdlCache\" & hostAddress
            Dim destinationFileFullPath As String = destinationFolder & "\" & wsdlFileName
            ' Only the file's existence is checked; on a miss, outFolder becomes "" and the result
            ' is False.
            If System.IO.File.Exists(destinationFileFullPath) Then
                outFolder = destinationFolder
                Return True
            Else
                outFolder = ""
                Return False
            End If
        End Function

    End Class
End Namespace
