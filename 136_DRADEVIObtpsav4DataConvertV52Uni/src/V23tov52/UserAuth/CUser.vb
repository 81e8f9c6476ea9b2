' Converts user information from V23 to V52: the user-info collection, single user entries, the
' authenticated-user setting and the per-type and per-size counter settings. Each method passes
' the value through the V23-to-V30 converter and then the V30-to-V52 converter, and returns the
' V52 result. The application options are forwarded only to the second stage, and only by the
' collection, item and authenticated-user methods; the counter methods take none. MoveCollection
' converts the full source list before the V52 stage inserts it into the destination at the start
' index. The methods keep no state.
Namespace V23tov52.UserAuth
    ''' <summary>
    ''' ユーザー情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' リストのコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection

            Dim tmpUser As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection

            ' The V30 step gets only the list; the application options are not part of the
            ' V23-to-V30 conversion.
            tmpUser = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' oAppOption, though typed as the V2 plugin option class, is handed to the V52 stage
            ' along with the V30 collection.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CUser.CreateCollection(tmpUser, oAppOption)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' 指定位置にデータを挿入
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>挿入開始位置</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                              As Integer

            Dim tmpUser As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim tmpFLag As Integer

            ' The whole source list is converted to V30 first, using the same CreateCollection
            ' call as above, before anything is inserted.
            tmpUser = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)

            ' destList, intStartIndex and oAppOption go to the V52 MoveCollection unchanged, and
            ' its integer result is returned as is.
            tmpFLag = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CUser.MoveCollection(tmpUser, destList, intStartIndex, oAppOption)

            Return (tmpFLag)

        End Function

        ''' <summary>
        ''' ユーザー情報設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo

            Dim tmpUser As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo

            ' Passing Nothing as the V30 destination makes the first stage convert from scratch;
            ' only its return value is carried on.
            tmpUser = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' Here dest is ByVal, so a new object made by the V52 stage reaches the caller only
            ' through the return value.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CUser.ConvertItem(tmpUser, dest, oAppOption)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' 認証ユーザー設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
                                                       ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                       ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim tmpUser As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
            ' Left as Nothing so the first stage has no existing V30 authenticated-user setting to
            ' update.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            tmpUser = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(d, tmpParam)
            ' The options again go only to the V52 stage, together with the caller's dest, and
            ' that stage's result is returned.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CUser.ConvertAuthUserSetting(tmpUser, dest, oAppOption)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' タイプ別カウンター集計機能オプション設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                                                   ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter _
                                                   ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tmpUser As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            ' The counter methods take no application options; this one starts the first stage
            ' from an empty V30 destination.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            tmpUser = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(d, tmpParam)
            ' Both hops use the ConvertTypeCounter members of the CUser converters, not the CTrack
            ' ones, even though the parameter types match those of CTrack.ConvertTypeCounter.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CUser.ConvertTypeCounter(tmpUser, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' サイズ別カウンター設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                                                   ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter _
                                                   ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tmpUser As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            ' As with the per-type counter, no V30 destination is supplied, so the first stage's
            ' return value carries the data.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            tmpUser = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(d, tmpParam)
            ' The V52 per-size counter from the CUser converter is returned unchanged; dest is not
            ' read here.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CUser.ConvertSizeCounter(tmpUser, dest)

            Return (ReturnList)

        End Function

    End Class
End Namespace
