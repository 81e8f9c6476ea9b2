' User-authentication data is converted from V20 to V66 by three stateless classes that each chain
' the V20→V23, V23→V30 and V30→V66 stage converters. Intermediate stages get Nothing as their
' destination; the caller's destination, app options and monochrome flag reach only the final V66
' stage. CUser adds one step after the chain: six V66 function-limit flags are overwritten with
' the V20 source's IsEnableOther value, replacing whatever the chain produced. The import brings
' CAppOption into scope for CUser's parameters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V20toV66.UserAuth
    '''	<summary>コンバート処理クラス	</summary>
    Public Class CAuthSetting

        ''' <summary>オブジェクトコンバート(オブジェクトに対する情報)</summary>
        ''' <param name="source">前バージョンのCAuthSettingクラス</param>
        ''' <param name="dest">変換先v4.0のCAuthSettingクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCAuthSetting</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                ByRef dest As v4.DataObjectV66.Device.UserAuth.CAuthSetting, _
                ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.UserAuth.CAuthSetting
            ' IsMonochrome is passed only to the V30→V66 stage. The V23 and V30 stages run without
            ' it.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CAuthSetting.ConvertItem( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem( _
                        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), Nothing), _
                    dest, _
                    IsMonochrome)
        End Function


        ''' <summary>リストコンバート処理(オブジェクトに対する情報)</summary>
        ''' <param name="source">前バージョンのCActiveDirectoryDomainInfoクラス</param>
        ''' <param name="dest">変換先v4.0のCActiveDirectoryDomainInfoクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCActiveDirectoryDomainInfo</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A single Active Directory domain info object goes through the same chain. The
            ' caller's dest reaches only the V30→V66 stage.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CAuthSetting.ConvertList( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace

Namespace V20toV66.UserAuth
    '''	<summary>コンバート処理クラス	</summary>
    Public Class CTrack

        ''' <summary>ソースコレクションをディスティネーション・コレクションに変換</summary>
        ''' <param name="sourceList">前バージョンのCTrackInfoCollectionコレクション</param>
        ''' <returns>変換結果v4.0のCTrackInfoCollectionコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
            ' Each nested CreateCollection finishes building its whole collection before the next
            ' stage starts. Converting N tracks therefore builds three collections of N in turn.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.CreateCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>ソースコレクションの一部をディスティネーション・コレクションへ</summary>
        ''' <param name="sourceList">前バージョンのCTrackInfoCollectionコレクション</param>
        ''' <param name="destList">変換先v4.0のCTrackInfoCollectionコレクション</param>
        ''' <param name="intStartIndex">変換を開始するインデックス</param>
        ''' <returns>変換した要素数</returns>
        Public Shared Function MoveCollection( _
             ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
             ByRef destList As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
             ByVal intStartIndex As Integer) As Integer
            ' The first two stages build complete new collections from sourceList. Only the final
            ' V66 stage writes into the caller's destList, starting at intStartIndex. The count it
            ' returns is passed back unchanged.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.MoveCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>ソースアイテムをディスティネーション・アイテムへ変換する</summary>
        ''' <param name="source">前バージョンのCTrackInfoクラス</param>
        ''' <param name="dest">変換先v4.0のCTrackInfoクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCTrackInfo</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV66.Device.UserAuth.CTrackInfo) As v4.DataObjectV66.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal. Even if the final stage rebinds its own parameter, the caller's
            ' variable is left unchanged, so callers must use the returned object.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertItem( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>アイテムをコンバートする</summary>
        ''' <param name="source">前バージョンのCTrackSettingクラス</param>
        ''' <param name="dest">変換先v4.0のCTrackSettingクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCTrackSetting</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                          ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
            ' Track settings go through the same three-stage item chain, with Nothing for the
            ' intermediate destinations.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertTrackSetting( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>アイテムをコンバートする</summary>
        ''' <param name="source">前バージョンのCTypeCounterクラス</param>
        ''' <param name="dest">変換先v4.0のCTypeCounterクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCTypeCounter</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Per-type counters of the track data use the CTrack converters at every stage.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertTypeCounter( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>アイテムをコンバートする</summary>
        ''' <param name="source">前バージョンのCSizeCounterクラス</param>
        ''' <param name="dest">変換先v4.0のCSizeCounterクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCSizeCounter</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                         ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Per-size counters follow the same pattern as the type counters above.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertSizeCounter( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace

Namespace V20toV66.UserAuth
    '''	<summary>コンバート処理クラス</summary>
    Public Class CUser

        ''' <summary>ソースコレクションをディスティネーション・コレクションに変換</summary>
        ''' <param name="sourceList">前バージョンのCUserInfoCollectionコレクション</param>
        ''' <returns>変換結果v4.0のCUserInfoCollectionコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            ' The collection is first built by the three-stage chain. oAppOption reaches only the
            ' V66 stage. The flag overrides below are applied after the chain returns.
            Dim result As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection = DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.CreateCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
            ' As in ConvertItem, the six flags of each user copy the V20 IsEnableOther value.
            For i As Integer = 0 To sourceList.Count - 1
                ' The loop pairs result(i) with sourceList(i), so it relies on the chain keeping
                ' the same count and order as the V20 list. For three users, i runs 0 to 2 and
                ' each converted user takes its own source user's value. For an empty list, 0 To
                ' -1 runs no iterations.
                With result(i).AuthUserSetting.FunctionLimit
                    ' All six flags get one value: a V20 user with IsEnableOther True ends with
                    ' all six True, and one with False ends with all six False.
                    .IsEnableAddressManualInput = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableScanToUsb = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableMobilePrint = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableWebBrowser = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableUsbRead = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                    .IsEnableAuthDevice = sourceList(i).AuthUserSetting.FunctionLimit.IsEnableOther
                End With
            Next
            ' The returned collection carries the overridden flags, not the values the V66 stage
            ' set for them.
            Return result
        End Function

        ''' <summary>ソースコレクションの一部をディスティネーション・コレクションへ</summary>
        ''' <param name="sourceList">前バージョンのCUserInfoCollectionコレクション</param>
        ''' <param name="destList">変換先v4.0のCUserInfoCollectionコレクション</param>
        ''' <param name="intStartIndex">変換を開始するインデックス</param>
        ''' <returns>変換した要素数</returns>
        Public Shared Function MoveCollection( _
             ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
             ByRef destList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
             ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption ) As Integer
            ' The V66 stage's count is returned directly. No per-user IsEnableOther copy is
            ' performed on destList in this method.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.MoveCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>ソースアイテムをディスティネーション・アイテムへ変換する</summary>
        ''' <param name="source">前バージョンのCUserInfoクラス</param>
        ''' <param name="dest">変換先v4.0のCUserInfoクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCUserInfo</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As v4.DataObjectV66.Device.UserAuth.CUserInfo
            ' The chain's result is held in a local so its function-limit flags can be overwritten
            ' before returning.
            Dim returnData As DataObjectV66.Device.UserAuth.CUserInfo

            ' The chain receives the V20 source, but the flag copy below reads from that same
            ' original V20 object, not from any intermediate result.
            returnData = DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertItem( _
                         v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                         v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            'IsEnableOtherをコピーする
            returnData.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' These assignments run after the chain, so they overwrite whatever the V66 stage
            ' produced for these flags.
            returnData.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnData.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnData.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnData.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnData.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' The object returned is the V66 stage's result with the six flags replaced.
            Return returnData
        End Function

        ''' <summary>アイテムをコンバートする</summary>
        ''' <param name="source">前バージョンのCAuthUserSettingクラス</param>
        ''' <param name="dest">変換先v4.0のCAuthUserSettingクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCAuthUserSetting</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertAuthUserSetting( _
                ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            ' The same post-chain override is applied at the user-setting level, for callers that
            ' convert a CAuthUserSetting without its enclosing user.
            Dim returnData As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            ' The chain runs first. Its result must exist before its FunctionLimit can be written.
            returnData = DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertAuthUserSetting( _
                         v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                         v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' Because the source here is the setting itself, the value is read from
            ' source.FunctionLimit rather than through AuthUserSetting. False copies as False into
            ' all six flags.
            returnData.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            returnData.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            returnData.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            returnData.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            returnData.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            returnData.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' The caller gets the V66 setting with the six flags already equal to the V20
            ' IsEnableOther.
            Return returnData
        End Function

        ''' <summary>アイテムをコンバートする</summary>
        ''' <param name="source">前バージョンのCTypeCounterクラス</param>
        ''' <param name="dest">変換先v4.0のCTypeCounterクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCTypeCounter</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' User type counters use the CUser converters at every stage, not the CTrack ones,
            ' even though the parameter types are the same.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertTypeCounter( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>アイテムをコンバートする</summary>
        ''' <param name="source">前バージョンのCSizeCounterクラス</param>
        ''' <param name="dest">変換先v4.0のCSizeCounterクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCSizeCounter</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                         ByRef dest As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
                As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' User size counters follow the same chain as the type counters, with the caller's
            ' dest used only at the last stage.
            Return DataConvertV66.UnityToUnity.V30toV66.UserAuth.CUser.ConvertSizeCounter( _
             v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
              v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class

End Namespace
