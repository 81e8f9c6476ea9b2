Namespace SdkLibV40.ComSequence
    Public Class CWsdlController

        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            Dim wsdlTopDirectory As String

            ' A colon is not allowed in a Windows folder name, so "host:8080" becomes the folder
            ' "host_8080".
            If hostAddress.IndexOf(":") > -1 Then
                hostAddress = Replace(hostAddress, ":", "_")
            End If
            wsdlTopDirectory = dataFolder & "\WsdlCache\" & hostAddress

            Dim wsdlFilePath As String = wsdlTopDirectory & "\" & wsdlFileName
            'ÉtÉ@ÉCÉãÇ™Ç†ÇÍÇŒÉfÉBÉåÉNÉgÉäÇï‘Ç∑
            If System.IO.File.Exists(wsdlFilePath) Then
                ' The folder is returned only when the cached WSDL file exists. Otherwise
                ' outFolder is "" and the result is False.
                outFolder = wsdlTopDirectory
                Return True
            End If

            outFolder = ""
            Return False
        End Function
    End Class
End Namespace
