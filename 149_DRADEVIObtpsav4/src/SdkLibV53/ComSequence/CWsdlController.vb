' Looks for a cached WSDL file under dataFolder\WsdlCache\<host>. On a hit it returns True and
' sets outFolder to that folder; otherwise it returns False and sets outFolder to an empty string.
Imports System
Imports System.IO
Imports System.Management

Namespace SdkLibV53.ComSequence
    Public Class CWsdlController

        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean

            'Ip address(port)は（：）で指定しておりファイルパスに使用できないので置き換え
            If hostAddress.IndexOf(":") > -1 Then
                ' Example: host:8080 becomes host_8080, so every colon is turned into an
                ' underscore.
                hostAddress = Replace(hostAddress, ":", "_")
            End If

            Dim tmpFolder As String = dataFolder + "\WsdlCache\" + hostAddress
            Dim tmp As String = tmpFolder + "\" + wsdlFileName
            If System.IO.File.Exists(tmp) Then
                outFolder = tmpFolder
                Return True
            Else
                outFolder = ""
                Return False
            End If

        End Function

    End Class
End Namespace
