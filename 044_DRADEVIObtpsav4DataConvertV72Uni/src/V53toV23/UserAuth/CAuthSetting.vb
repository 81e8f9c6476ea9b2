' Converts V53 user-authentication settings and Active Directory domain info to V23 in two stages,
' V53 to V30 and then V30 to V23. It uses converters from two packages and maps no fields itself.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports CADDomainInfoListV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CADDomainInfoListV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CAuthSettingV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
Imports CAuthSettingV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Namespace V53toV23.UserAuth
    Public Class CAuthSetting

#Region " ConvertItem "

        ''' <summary>
        ''' AuthSetting のコレクションを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As CAuthSettingV53, ByRef dest As CAuthSettingV23, ByVal IsNeedTrack As Boolean) As CAuthSettingV23
            Dim V30Data As DataObjectV30.Device.UserAuth.CAuthSetting
            ' IsNeedTrack affects only this first stage, which gets Nothing as its destination.
            V30Data = DataConvertV72.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
            ' The caller's dest is passed only to the V30-to-V23 stage, whose result is returned.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V30Data, dest)
        End Function


        ''' <summary>
        ''' CADDomainInfoListV23 を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As CADDomainInfoListV53) As CADDomainInfoListV23

            ' The domain info takes no destination. The inner V53-to-V30 call runs first, and its
            ' result feeds the V30-to-V23 conversion.
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DataConvertV72.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertList(source))
        End Function

#End Region

    End Class
End Namespace
