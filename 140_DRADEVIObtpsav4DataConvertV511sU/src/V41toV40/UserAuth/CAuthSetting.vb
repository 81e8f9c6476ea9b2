' Converts user authentication settings from DataObjectV41 to DataObjectV40. This covers the whole
' CAuthSetting and the Active Directory domain information. Both methods forward to the same-named
' class in DataConvertV41.UnityToUnity.V41toV40.UserAuth and return its result.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V41toV40.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CAuthSetting
            ' source and the ByRef dest are passed straight through, and the returned object is
            ' the V40 CAuthSetting produced there.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' CAuthSetting のコピー
        ''' </summary>
        ''' <param name="source">コピー元のCAuthSetting</param>
        ''' <returns>コピーしたCAuthSetting</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo

            ' Despite its name, this converts a single CActiveDirectoryDomainInfo object and
            ' returns the V40 object given back by the delegate.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.UserAuth.CAuthSetting.ConvertList(source)

        End Function

    End Class

End Namespace
