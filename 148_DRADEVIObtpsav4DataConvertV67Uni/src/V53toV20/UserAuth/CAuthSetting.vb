Option Strict On
Option Explicit On
Option Infer Off
Imports ObjV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports ObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports ObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports ObjV20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports ConvV53toV30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.UserAuth
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.UserAuth
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth
Namespace V53toV20.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定v5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元認証設定</param>
    ''' <param name="dest">変換先認証設定</param>
    ''' <param name="IsNeedTrack">部門管理の変換要否</param>
    ''' <returns>変換先認証設定</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As ObjV53.CAuthSetting _
                                               , ByRef dest As ObjV20.CAuthSetting _
                                               , ByVal IsNeedTrack As Boolean) As ObjV20.CAuthSetting

        'v5.3変換元
        Dim oSource As ObjV53.CAuthSetting = source

        'v2.3データ
        Dim oWork As ObjV23.CAuthSetting

        'v3.0変換先
        Dim oWorkDest As ObjV30.CAuthSetting = Nothing

        'v3.0に変換
        Dim oWorkSource As ObjV30.CAuthSetting = ConvV53toV30.CAuthSetting.ConvertItem(oSource, oWorkDest, IsNeedTrack)

        'v2.3変換先
        Dim oWorkDest_V23 As ObjV23.CAuthSetting = Nothing

        'v2.3に変換
        oWork = ConvV30toV23.CAuthSetting.ConvertItem(oWorkSource, oWorkDest_V23)

        'v2.0に変換しdestとして返す
        Return ConvV23toV20.CAuthSetting.ConvertItem(oWork, dest)

    End Function

    ''' <summary>
    ''' ActiveDirectoryドメイン情報v5.3をv2.0に変換
    ''' </summary>
    ''' <param name="source">変換元ドメイン情報</param>
    ''' <returns>変換先ドメイン情報</returns>
    Public Overloads Shared Function ConvertList(ByVal source As ObjV53.Parameter.CActiveDirectoryDomainInfo) As ObjV20.Parameter.CActiveDirectoryDomainInfo
        ' The inner call runs first, so the v3.0 domain information exists before the v3.0-to-v2.3
        ' converter reads it. Neither stage is given a destination object.
        Dim oWork As ObjV23.Parameter.CActiveDirectoryDomainInfo = ConvV30toV23.CAuthSetting.ConvertList( _
                        ConvV53toV30.CAuthSetting.ConvertList(source))
        ' The result of the v2.3-to-v2.0 hop is returned directly, with no further checks or
        ' changes in this method.
        Return ConvV23toV20.CAuthSetting.ConvertList(oWork)
    End Function
End Class
End Namespace
