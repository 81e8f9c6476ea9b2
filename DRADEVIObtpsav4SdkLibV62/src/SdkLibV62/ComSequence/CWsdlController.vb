' Looks for a cached WSDL file under dataFolder\WsdlCache\<host> and returns True with outFolder
' set to that folder, or False with outFolder set to "".
Imports System.IO
Namespace SdkLibV62.ComSequence

    Public Class CWsdlController

        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean
            Dim wsdlFolder As String
            ' Colons in the host are replaced with underscores to build the folder name, so
            ' "host:80" is looked up as "WsdlCache\host_80".
            If hostAddress.IndexOf(":") > -1 Then

                hostAddress = Replace(hostAddress, ":", "_")

            End If
            wsdlFolder = dataFolder & "\WsdlCache\" & hostAddress
            Dim targetFile As String = wsdlFolder & "\" & wsdlFileName

            If File.Exists(targetFile) Then

                outFolder = wsdlFolder

                Return True
            Else
                outFolder = ""
                Return False
            End If


        End Function

    End Class

End Namespace
