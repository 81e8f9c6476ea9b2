' Bridges V53 user-authentication settings to V20 by chaining three existing converters, V53 to
' V30, V30 to V23 and V23 to V20, with no field mapping of its own. Both methods are stateless
' Shared calls. ConvertItem handles a whole authentication setting, and ConvertList handles an
' Active Directory domain info object.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports CAuthSettingV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
Imports CAuthSettingV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
Imports CAuthSettingV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports CADDomainInfoListV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CADDomainInfoListV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

Namespace V53toV20.UserAuth
    Public Class CAuthSetting

#Region " ConvertItem "

        ''' <summary>
        ''' AuthSetting のコレクションを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As CAuthSettingV53, ByRef dest As CAuthSettingV20, ByVal IsNeedTrack As Boolean) As CAuthSettingV20
            Dim V30Data As CAuthSettingV30
            ' IsNeedTrack is used only by this first stage. The stage gets Nothing as its
            ' destination, so the caller's object is not involved yet.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            ' Only the last stage receives the caller's dest. The V30-to-V23 step in the middle is
            ' also given Nothing.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V30Data, Nothing), dest)
        End Function


        ''' <summary>
        ''' CADDomainInfoListV23 を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As CADDomainInfoListV53) As CADDomainInfoListV20

            ' The innermost call runs first: V53 to V30, then V30 to V23, then V23 to V20.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(DataConvertV72.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source)))
        End Function

#End Region

    End Class
End Namespace
