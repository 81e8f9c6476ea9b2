' Finds the per-host WsdlCache folder under a data folder, returning True and that folder through
' outFolder only when the named WSDL file exists there.
Imports System.IO

Namespace SdkLibV71.ComSequence
    Public Class CWsdlController
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, _
                                                ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            If (hostAddress.IndexOf(":") > -1) Then
                ' Colons, as in host:port, become underscores because Windows folder names cannot
                ' hold colons.
                hostAddress = Replace(hostAddress, ":", "_")
            End If
            Dim wsdlDataFolder As String = dataFolder + "\WsdlCache\" + hostAddress
            If Not File.Exists(wsdlDataFolder + "\" + wsdlFileName) Then
                outFolder = ""
                Return False
            End If
            outFolder = wsdlDataFolder
            Return True
        End Function
    End Class
End Namespace
