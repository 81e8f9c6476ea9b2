' Converts v2.3 authentication settings and Active Directory domain info to their v3.0 types by
' forwarding each call to the bt.psa.v3 V23toV30 UserAuth CAuthSetting class. The methods share no
' state and can be called in any order; each returns the delegated result unchanged.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V23toV30.UserAuth

    ''' <summary>
    ''' 認証システムに関連する設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 機器の認証情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' The name is fully qualified so it cannot resolve to this class's own ConvertItem.
            ' Source and the ByRef dest pass through, so the callee may replace the caller's dest.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' 機器のアクティブディレクトリ情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Forwards the domain info object and the ByRef dest to the delegated ConvertList, and
            ' returns its v3.0 result.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function
    End Class
End Namespace
