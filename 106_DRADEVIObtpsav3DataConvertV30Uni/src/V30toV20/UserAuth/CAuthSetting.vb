' Converts v3.0 user authentication settings to v2.0 by running the v3 package's V30toV23
' converter and passing its v2.3 result to the v2 package's V23toV20 converter. ConvertItem
' forwards the caller's dest to the second step, while ConvertList converts one domain info object
' and returns a new result.
Namespace V30toV20.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = source
            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            ' Nothing here lets the first step build the v2.3 object itself; only its return value
            ' is used.
            Dim tempWork As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            tempDest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(tempSource, tempWork)

            ConvertItem = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(tempDest, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)

            ConvertList = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(tempDest)

        End Function

    End Class

End Namespace
