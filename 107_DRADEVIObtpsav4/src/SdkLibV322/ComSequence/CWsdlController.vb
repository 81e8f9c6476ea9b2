' Finds the cached WSDL folder for a host under the data folder: every colon in the host address
' becomes an underscore, giving dataFolder\WsdlCache\host. The folder is returned through
' outFolder only if the named WSDL file exists there; otherwise outFolder is set to an empty
' string and the result is False.
Imports System.IO

Namespace SdkLibV322.ComSequence

    Public Class CWsdlController

        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            'PSAで使用するwsdl情報フォルダパス名は
            '\\<dataFolder>\WsdlCache\<hostAddress>
            'である。
            If hostAddress.IndexOf(":") > -1 Then
                hostAddress = Replace(hostAddress, ":", "_")
            End If
            Dim wsdlInfFolder As String = dataFolder & "\WsdlCache\" & hostAddress
            Dim wsdlFilePath As String = wsdlInfFolder & "\" & wsdlFileName

            If File.Exists(wsdlFilePath) = True Then
                outFolder = wsdlInfFolder
                Return True
            End If

            outFolder = ""
            Return False
        End Function
    End Class

End Namespace
