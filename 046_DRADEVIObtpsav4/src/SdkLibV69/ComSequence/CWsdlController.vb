' Finds the cached WSDL folder for a host. Colons in the host address become underscores, so
' "host:8080" maps to dataFolder\WsdlCache\host_8080. If wsdlFileName exists there, outFolder gets
' that folder and True is returned; otherwise outFolder is empty and False is returned.
Namespace SdkLibV69.ComSequence
Public Class CWsdlController
    ''' <summary>
    ''' WSDLファイルフォルダを取得する
    ''' </summary>
    Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String _
                          , ByVal hostAddress As String _
                          , ByVal wsdlFileName As String _
                          , ByRef outFolder As String) As Boolean

        If (hostAddress.IndexOf(":") > -1) Then
            hostAddress = Replace(hostAddress, ":", "_")
        End If

        Dim wsdlFolder As String = dataFolder & "\WsdlCache\" & hostAddress
        Dim wsdlPath As String = wsdlFolder & "\" & wsdlFileName

        If System.IO.File.Exists(wsdlPath) = True Then
            outFolder = wsdlFolder
            Return True
        End If

        outFolder = ""
        Return False

    End Function
End Class
End Namespace
