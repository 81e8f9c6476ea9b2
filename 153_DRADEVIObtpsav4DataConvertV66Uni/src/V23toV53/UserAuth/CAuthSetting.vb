' Converts the user authentication setting and its Active Directory domain information from V23 to
' V53 by way of V30. Each method runs the DataConvertV30 converter first and keeps its V30 result
' in a local variable. It then runs the DataConvertV66 V30 to V53 converter. Only that second
' stage gets the caller's destination and, for the setting, the monochrome flag.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth

Namespace V23toV53.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' CAuthSettingオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="IsMonochrom">モノクロ機種か否かを示すフラグ</param>
    ''' <param name="dest">変換後のCAuthSettingオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                                 ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' The typed Nothing picks the CAuthSetting form of the call. As an expression, it gives
        ' the ByRef parameter a temporary, so the V30 result is read only from the return value.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting))

        ' IsMonochrom is not passed to the V23 to V30 step. It goes only to this stage, together
        ' with the caller's ByRef dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(sourceV30, dest, IsMonochrom)
    End Function

    ''' <summary>
    ''' ActiveDirectoryDomainInfo型のリストをCActiveDirectoryDomainInfo型のリストに変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The domain information uses the same two-stage pattern, again with a typed Nothing as
        ' the first stage's destination.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo))

        ' The caller's ByRef dest goes to the V53 stage, so a replacement made there, if any,
        ' reaches the caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(sourceV30, dest)
    End Function

End Class
End Namespace
