' Converts user-authentication data from the v5 object model down to the v2 model by chaining
' three converters for each item type: V50toV30 and V30toV23 from DataConvertV612, then V23toV20
' from DataConvertV23. Each public method is a thin wrapper whose result is whatever the last
' stage returns. Inner stages never receive the caller's destination; where they take one, they
' get Nothing, so only the final stage sees the caller's dest object or list. Extra inputs such as
' IsNeedTrack and oAppOption go only to the first stage. The Move methods build intermediate
' collections with CreateCollection before the final stage moves the items into the caller's list.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V50toV20.UserAuth

    ''' <summary>
    ''' Groups the wrappers for the authentication setting itself and for its Active Directory
    ''' domain information.
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' User Auth Settingの変換処理
        ''' </summary>
        ''' <param name="source">v5の名前空間のオブジェクト</param>
        ''' <param name="dest">v2の名前空間のオブジェクト</param>
        '''<param name="IsNeedTrack"></param>
        ''' <returns>v2の名前空間のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObject.Device.UserAuth.CAuthSetting,
                                           ByVal IsNeedTrack As Boolean) As DataObject.Device.UserAuth.CAuthSetting


            ' The innermost call runs first: v5 to v3 with IsNeedTrack, then v3 to v2.3 with a
            ' Nothing destination, and only then v2.3 to v2, which receives the caller's dest
            ' under the parameter name objV20AuthSetting. IsNeedTrack affects only the first
            ' stage; the later stages see only its output.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(
                DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(
                    DataConvertV612.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(
                        source:=source,
                        dest:=Nothing,
                        IsNeedTrack:=IsNeedTrack
                    ),
                    dest:=Nothing
                ),
                objV20AuthSetting:=dest
            )
        End Function

        ''' <summary>
        ''' Active Directory Domain Info List の変換
        ''' </summary>
        ''' <param name="source">変換元のリスト</param>
        ''' <returns>変換後のリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite the method name, this takes a single domain-info object, not a collection.
            ' It passes through the same three stages in order, and none of them is given a
            ' destination object.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(
                DataConvertV612.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(
                    DataConvertV612.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source)
                )
            )

        End Function

    End Class

    ''' <summary>
    ''' Wrappers for track collections, single track items, the track setting and the type and size
    ''' counters.
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' TrackCollectionの変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection

            ' Each of the three CreateCollection stages builds a collection from the previous one,
            ' so the v5 source list is only read and the result comes out of the v2.3-to-v2 stage.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(
                     DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                         DataConvertV612.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            )

        End Function

        ''' <summary>
        ''' Track Collectionのmove処理
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <param name="destList">変換先のオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            ' Only the last stage moves items. The first two stages build new v3 and v2.3
            ' collections from sourceList, and the final MoveCollection places the v2.3 items into
            ' destList starting at intStartIndex; its integer result is returned as is. The index
            ' is passed on unchanged: a start index of 10 reaches the v2.3-to-v2 stage as 10, with
            ' no offset added by the earlier stages.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(
                DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                    DataConvertV612.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
                ),
                destList,
                intStartIndex
            )

        End Function

        ''' <summary>
        ''' Track情報の変換処理
        ''' </summary>
        ''' <param name="source">v5の名前空間のオブジェクト</param>
        ''' <param name="dest">v2の名前空間のオブジェクト</param>
        ''' <returns>v2の名前空間のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObject.Device.UserAuth.CTrackInfo _
) As DataObject.Device.UserAuth.CTrackInfo



            ' Unlike the other item converters, dest is ByVal here. Even if the final stage
            ' replaces the object it was given, the caller's own variable is not changed, so only
            ' the returned object carries the result.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing),
                        Nothing),
                    dest
            )

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' Same three-step chain as ConvertItem: the intermediate settings get Nothing as their
            ' destination, and the caller's dest is given only to the v2.3-to-v2 stage.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing),
                        Nothing),
                dest
                    )

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Counter conversion uses the CTrack converters at every stage, not the CUser ones
            ' further down, even though both take the same v5 and v2 counter types.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing),
                        Nothing),
                dest
                    )

        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Mirrors ConvertTypeCounter for size counters: v5 to v3, v3 to v2.3, then v2.3 to v2
            ' into dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing),
                        Nothing),
                dest
                    )
        End Function

    End Class

    ''' <summary>
    ''' Wrappers for user information: user collections, single users, the per-user authentication
    ''' setting and the user counters.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' User Info  Collection の変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfoCollection

            ' Only the v5-to-v3 stage needs oAppOption; the v3-to-v2.3 and v2.3-to-v2
            ' CreateCollection calls take just the list produced before them.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
                    )
            )

        End Function

        ''' <summary>
        ''' User Collection の変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <param name="destList">変換先のオブジェクト</param>
        ''' <param name="intStartIndex">変換元の開始位置</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>エラーコード</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer

            ' As in CTrack.MoveCollection, the first two stages build new collections, and only
            ' the final stage writes into destList from intStartIndex; its integer result is
            ' passed straight back to the caller.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
                    ),
                    destList,
                    intStartIndex
            )

        End Function


        '---------------------------------------------------------
        'USERリスト情報が存在する場合の共通処理
        '---------------------------------------------------------
        ''' <summary>
        ''' User Info の変換処理
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As DataObject.Device.UserAuth.CUserInfo

            ' oAppOption goes to the first stage only, and the v3 and v2.3 intermediates get
            ' Nothing as their destination, so the caller's dest is touched by the final stage
            ' alone.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(
                    DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(
                        DataConvertV612.UnityToUnity.V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption),
                        Nothing),
                    dest
                )

        End Function

        'USER認証設定
        ''' <summary>
        ''' AUTHUSERSetting(USER関連取得API)の変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' Same pattern: v5 to v3 with oAppOption, v3 to v2.3 with a Nothing destination, then
            ' v2.3 to v2 into dest.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(
                DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(
                DataConvertV612.UnityToUnity.V50toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing),
                dest
            )

        End Function


        ''' <summary>
        ''' Copy,Print,Fax,Scanのカウンター情報の変換処理
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <returns>変換先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Uses the CUser counter converters at each stage, so the same counter types can go
            ' through either the CUser path or the CTrack path, each keeping to its own class
            ' across all three stages.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(
                DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(
                    DataConvertV612.UnityToUnity.V50toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing),
                    Nothing
                ),
                dest
            )

        End Function

        ''' <summary>
        ''' Total,BW,FullColorサイズの変換処理
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <returns>変換先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same three stages as ConvertTypeCounter, with Nothing for
            ' both intermediate destinations.
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(
                DataConvertV612.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(
                    DataConvertV612.UnityToUnity.V50toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing),
                    Nothing
                ),
                dest
            )

        End Function

    End Class

End Namespace
