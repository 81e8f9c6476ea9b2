Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data
Imports DRADEVIO.bt.psa.v2.Library.FileUtility

Namespace FindDeviceWithSNMP.Parameter.SearchIPRange

    Partial Public Class CSearchIPRange

        ''' <summary>
        ''' Reads the AES-encrypted XML file through CXmlUtility; Nothing when the file is missing,
        ''' the key is wrong or the content does not parse. doNormalize changes nothing here.
        ''' </summary>
        Private Shared Function LoadWithAES(ByVal sFileName As String, ByVal rijnKey As Byte(), ByVal doNormalize As Boolean) As CSearchIPInfo
            Return CType(CXmlUtility.LoadFromFileWithAES(sFileName, GetType(CSearchIPInfo), rijnKey), CSearchIPInfo)
        End Function

        Private Shared Function SaveWithAES(ByVal strFileName As String, ByVal rijnKey As Byte(), ByVal oDiscoverInfo As CSearchIPInfo) As Boolean
            Return CXmlUtility.SaveWithAES(strFileName, oDiscoverInfo, rijnKey)
        End Function

    End Class

End Namespace
