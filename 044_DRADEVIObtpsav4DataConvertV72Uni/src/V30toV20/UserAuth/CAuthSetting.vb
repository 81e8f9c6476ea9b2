' Converts V30 authentication settings and Active Directory domain information to V20, using V23
' as the intermediate format. The V30toV23 UserAuth converter runs first, and its result feeds the
' v2 library's V23-to-V20 converter.
Namespace V30toV20.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert Item from V30 to V20
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting,
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) _
                As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            ' destTemp begins as Nothing and takes the returned V23 setting, so the caller's dest
            ' is used only in the V20 step, where it is handed on.
            destTemp = V30toV23.UserAuth.CAuthSetting.ConvertItem(sourceTemp, destTemp)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(destTemp, dest)

        End Function

        ''' <summary>
        ''' Convert List Item from V30 to V20
        ''' </summary>
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            ' The domain information conversion takes no destination; each stage's return value is
            ' passed to the next.
            destTemp = V30toV23.UserAuth.CAuthSetting.ConvertList(sourceTemp)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(destTemp)

        End Function


    End Class
End Namespace
