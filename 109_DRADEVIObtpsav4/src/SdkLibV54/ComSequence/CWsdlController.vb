' Finds a cached WSDL file under dataFolder\WsdlCache\<host> and returns the folder that holds it.
Namespace SdkLibV54.ComSequence
    Public Class CWsdlController

        '----------------------------------------------------------------------------
        '     wsdl.infで必要な構成ファイル一式のあるフォルダ
        '----------------------------------------------------------------------------
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, ByVal hostAddress As String, ByVal wsdlFileName As String, ByRef outFolder As String) As Boolean

            ' Colons become underscores so the host fits in a folder name; for example,
            ' "host:8080" becomes "host_8080".
            If hostAddress.IndexOf(":") > -1 Then
                hostAddress = Replace(hostAddress, ":", "_")
            End If

            Dim targetfolder = dataFolder & "\" & "WsdlCache" & "\" & hostAddress
            Dim outFile = targetfolder & "\" & wsdlFileName

            If System.IO.File.Exists(outFile) Then
                outFolder = targetfolder
                Return True
            Else
                ' When the file is missing, outFolder is set to "" and the result is False.
                outFolder = ""
                Return False
            End If
        End Function


    End Class
End Namespace
