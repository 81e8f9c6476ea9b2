' Converts V2.3 authenticated-user settings to V3.0 by forwarding every call, with its arguments
' unchanged, to the CUser converter under DataConvertV30.UnityToUnity.V23toV30.UserAuth.
' CreateCollection and MoveCollection work on whole CUserInfo collections, ConvertItem on one user
' entry, and the other methods on the nested auth-user setting and counter parameters. Nothing is
' stored between calls. The type-counter and size-counter converters have the same signatures as
' those in CTrack, but they route to the CUser converter rather than the CTrack one.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' クラス名：CUser
    ''' 機能　　：認証強化設定の
    ''' 　　　　　「Auth User Setting Management」クラス
    ''' 作成年月：2009.8
    ''' </summary>
    Public Class CUser


        ''' <summary>
        ''' 機能：CUserInfoのリスト作成処理
        ''' 参数：
        '''   ［In］List(Of CUserInfo)：CUserInfoリスト
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim _ConvUser As CUserInfoCollection
            ' Hands over the entire V2.3 user list, and the returned V3.0 collection is passed on
            ' unchanged.
            _ConvUser = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            Return _ConvUser
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so a collection that the delegated method assigns back through
            ' its own ByRef parameter reaches the caller. The returned integer is relayed as is.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 機能：「Auth User Setting Management」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 CUserInfo
        '''   ［In、Out］dest：V3 CUserInfo
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
            ' Because dest is taken ByVal, only the returned CUserInfo is certain to be the
            ' converted object. A reassignment inside the delegated call stays local.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' 機能：「CAuthUserSetting」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 AuthUserSetting
        '''   ［In、Out］dest：V3.0 AuthUserSetting
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting) As CAuthUserSetting
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function
        ''' <summary>
        ''' 機能：「TypeCounter」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 TypeCounter
        '''   ［In/out］dest：V3.0 TypeCounter
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function
        ''' <summary>
        ''' 機能：「SizeCounter」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 SizeCounter
        '''   ［In/out］dest：V3.0 SizeCounter
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
