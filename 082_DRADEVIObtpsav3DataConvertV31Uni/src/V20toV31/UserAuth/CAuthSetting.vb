' Converts V2.0 authentication settings and Active Directory domain info to V31 form. Each method
' passes the data through the V20toV23, V23toV30 and V30toV31 converters in that order, each
' consuming the previous hop's output type. The intermediate V2.3 and V3.0 objects are discarded.
' Only the final hop receives the caller's ByRef destination, so a replacement object made there
' reaches the caller.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Namespace V20toV31.UserAuth
    Public Class CAuthSetting

        ''' <summary>CAuthSettingの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting) _
                            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
            ' V3.0 intermediate, built from source before the V31 step.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            ' Both intermediate hops receive Nothing as destination, so the caller's dest is not
            ' involved until the last call.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CAuthSetting.ConvertItem(convTemp, dest)
        End Function

        ''' <summary>CActiveDirectoryDomainInfoの変換処理を行う</summary>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As CActiveDirectoryDomainInfo) _
                            As CActiveDirectoryDomainInfo
            ' Despite the method's name, it converts one domain-info object, not a collection.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            ' As in ConvertItem, the earlier hops get Nothing as destination.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing)
            ' The final hop receives dest, and its result is returned unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.UserAuth.CAuthSetting.ConvertList(convTemp, dest)
        End Function

    End Class
End Namespace
