Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports Param = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V20toV53.UserAuth
''' <summary>
''' CAuthSetting
''' </summary>
''' <remarks>CAuthSetting変換クラス</remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' 個々のオブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <returns>Destオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
       , ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting _
       , ByVal IsMonochrome As Boolean _
       ) As DataObjectV53.Device.UserAuth.CAuthSetting

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing) _
              , Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(src32, dest, IsMonochrome)

    End Function

    ''' <summary>
    ''' リスト型オブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                                       ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                       , ByRef dest As Param.CActiveDirectoryDomainInfo _
                                       ) As Param.CActiveDirectoryDomainInfo

        'v2.0 => v2.3
        Dim src32 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing) _
              , Nothing)

        'v2.3 => v5.3
        Return v4.DataConvertV61.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(src32, dest)

    End Function

End Class
End Namespace
