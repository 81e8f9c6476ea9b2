' Upgrades authentication settings from V23 to V54 through the V30 model. Each method converts to
' V30 with the V23toV30 converter, then to V54 with the V30toV54 one, and returns that result.
' ConvertList handles Active Directory domain info the same way.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV54.UserAuth
    Public Class CAuthSetting

        'convert Authentication setting
        Public Shared Function _
        ConvertItem(ByVal source As V23.CAuthSetting, _
                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting, _
                    ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting

            Dim sourceV23 As V23.CAuthSetting = source
            Dim sourceDataTmp As V30.CAuthSetting
            Dim DestDataTmp As V30.CAuthSetting = Nothing

            ' The V23-to-V30 hop takes no monochrome flag; IsMonochrom reaches only the V54 hop,
            ' along with the caller's dest.
            sourceDataTmp = V23toV30.UserAuth.CAuthSetting.ConvertItem(sourceV23, DestDataTmp)

            Return V30toV54.UserAuth.CAuthSetting.ConvertItem(sourceDataTmp, dest, IsMonochrom)
        End Function

        'convert Active Directory domain info
        Public Shared Function _
        ConvertList(ByVal source As V23.Parameter.CActiveDirectoryDomainInfo, _
                    ByRef dest As Parameter.CActiveDirectoryDomainInfo) As Parameter.CActiveDirectoryDomainInfo

            Dim sourceV23 As V23.Parameter.CActiveDirectoryDomainInfo = source
            Dim sourceDataTmp As V30.Parameter.CActiveDirectoryDomainInfo
            Dim DestDataTmp As V30.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' The domain info is converted in isolation here. DestDataTmp is a local holding
            ' Nothing, and the value passed on comes from the return.
            sourceDataTmp = V23toV30.UserAuth.CAuthSetting.ConvertList(sourceV23, DestDataTmp)

            Return V30toV54.UserAuth.CAuthSetting.ConvertList(sourceDataTmp, dest)
        End Function

    End Class
End Namespace
