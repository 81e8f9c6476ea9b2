' Finds the cached WSDL folder for one device host. The host address is made usable as a folder
' name, a path is built under the data folder's WsdlCache directory, and that folder is returned
' only if the named WSDL file already exists in it.
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Namespace SdkLibV613.ComSequence
    Public Class CWsdlController

        ''' <summary> Wsdlキャッシュのルートフォルダより、該当デバイスのフォルダを取得します。</summary>
        '''<remarks> </remarks>
        Public Shared Function GetWsdlInfFolder(ByVal dataFolder As String, _
                                                ByVal hostAddress As String, _
                                                ByVal wsdlFileName As String, _
                                                ByRef outFolder As String) _
                                                As Boolean
            ' Colons, as in a host:port address, become underscores, so devhost:8080 maps to
            ' WsdlCache\devhost_8080.
            If hostAddress.IndexOf(":") > -1 Then
                hostAddress = Replace(hostAddress, ":", "_")
            End If

            Dim httpFolderName As String = dataFolder & "\WsdlCache\" & hostAddress

            Dim wsdlPath As String = httpFolderName & "\" & wsdlFileName

            If File.Exists(wsdlPath) Then
                outFolder = httpFolderName
                Return True
            End If

            ' On a miss outFolder is set to empty rather than left unchanged, so callers should
            ' test the return value.
            outFolder = ""
            Return False

        End Function
    End Class

End Namespace
