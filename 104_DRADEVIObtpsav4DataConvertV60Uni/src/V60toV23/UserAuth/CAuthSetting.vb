' Converts user authentication settings and Active Directory domain entries from V60 to V23 in two
' steps. The V60toV30 converter runs first, and its V30 result goes to the V30toV23 converter. The
' class holds no state.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth


Namespace V60toV23.UserAuth
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : CAuthSettingデータオブジェクトの変換クラス
    '
    '## 備考      : 
    '++++++++++++++++++++++++++++++++++++++
    Public Class CAuthSetting

        '******************************************
        '機能      : V60→V23の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' IsNeedTrack is passed only to this first step, with Nothing as its destination, so
            ' this V30 object is only an intermediate.
            Dim _wTo30 As bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = V60toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            ' The caller's ByRef dest is used only by this V30toV23 step, whose result is returned
            ' unchanged.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(_wTo30, dest)

        End Function

        '******************************************
        '機能      : ActiveDirectoryDomainInfoリストのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            ' Takes a single domain info object, not a list, and converts it through the same two
            ' steps.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V60toV30.UserAuth.CAuthSetting.ConvertList(source))

        End Function
    End Class
End Namespace
