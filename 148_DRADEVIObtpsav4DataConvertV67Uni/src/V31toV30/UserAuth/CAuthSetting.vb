' Makes the v3.1 to v3.0 authentication-setting conversion callable from this library's
' V31toV30.UserAuth namespace. ConvertItem and ConvertList each forward their arguments to the
' same-named methods of the v3.1 conversion library's CAuthSetting and return that result
' unchanged, keeping no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Common.CEnumeratedDefine.DataObject

Namespace V31toV30.UserAuth
    Public Class CAuthSetting

#Region "v3.1 → v3.0"

        ''' <summary>
        ''' CAuthSettingクラスデータをV31→V30に変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' dest is forwarded as received; whether a new instance is created when it is Nothing
            ' is decided by the library method.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoコレクションデータをV31→V30に変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite the name, the parameter and the result are single CActiveDirectoryDomainInfo
            ' objects, not collections; the object is passed on to the library's ConvertList.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CAuthSetting.ConvertList(source)
        End Function

#End Region

    End Class
End Namespace
