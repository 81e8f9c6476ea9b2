' Converts user-authentication settings from v2 to V345 by running each value through three
' converters in a fixed order: V20-to-V23, then V23-to-V30, then V30-to-V345. The whole
' authentication setting and the domain-information object each have their own chain. Intermediate
' objects start as Nothing and serve as the dest of the first two steps, and the caller's dest
' goes only to the last step.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV345.UserAuth
Public Class CAuthSetting
#Region "エントリポイント"

    ''' <summary>
    ''' CAuthSetting 変換処理エントリポイント
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef [dest] As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CAuthSetting
        ' Data flows from source to V23 (dest obj23), then to V30 (dest obj30), then to V345 (dest
        ' is the caller's dest). The last step's return value becomes this method's result.
        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CAuthSetting.ConvertItem( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, obj23), obj30), dest)
    End Function

    ''' <summary>
    ''' Takes one domain-information object and sends it through the ConvertList method of each of
    ''' the three stages in turn.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim obj23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim obj30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        ' The innermost call runs first. obj23 and obj30 are still Nothing when passed, and the
        ' caller's dest reaches only the V30-to-V345 step.
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.UserAuth.CAuthSetting.ConvertList( _
            DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, obj23), obj30), dest)
    End Function

#End Region

End Class
End Namespace
