Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data
Imports DRADEVIO.bt.psa.v2.Library.FileUtility

Namespace FindDeviceWithSNMP.Parameter.ObjectIdMask

    Partial Public Class CObjectIDMask

        ''' <summary>
        ''' Reads the AES-encrypted XML file through CXmlUtility; Nothing when the file is missing,
        ''' the key is wrong or the content does not parse. doNormalize changes nothing here.
        ''' </summary>
        Private Shared Function LoadWithAES(ByVal sFileName As String, ByVal rijnKey As Byte(), ByVal doNormalize As Boolean) As CObjectIdMaskCollection
            Return CType(CXmlUtility.LoadFromFileWithAES(sFileName, GetType(CObjectIdMaskCollection), rijnKey), CObjectIdMaskCollection)
        End Function

        Private Shared Function SaveWithAES(ByVal strFileName As String, ByVal rijnKey As Byte(), ByVal oObjectIdMaskCollection As CObjectIdMaskCollection) As Boolean
            Return CXmlUtility.SaveWithAES(strFileName, oObjectIdMaskCollection, rijnKey)
        End Function

    End Class

End Namespace
