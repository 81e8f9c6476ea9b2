' Converts V65 user data, authentication user settings, and per-type and per-size counters to V20
' by chaining the V65toV30, V30toV23 and V23toV20 converters. The application option object is
' passed only to the first V65toV30 stage; the later stages receive no option. Intermediate
' results are built fresh with Nothing as destination, and the caller's destination or target list
' is given only to the final V23toV20 call. MoveCollection converts the whole source list first
' and applies the start index only when placing results into the existing V20 list.
Namespace V65toV20.UserAuth
    ''' <summary>
    ''' ユーザデータ型相互変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' ユーザ　コンバート(作成:IDをキーにして)
        ''' </summary>
        ''' <param name="sourceList">変換前</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' oAppOption is seen only by the V65toV30 CreateCollection. The V30toV23 and V23toV20
            ' steps take just the collection.
            Dim destList23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = _
                V30toV23.UserAuth.CUser.CreateCollection(V65toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            ' The V20 collection is produced entirely by the final stage from the intermediate V23
            ' list.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(destList23)
        End Function

        ''' <summary>
        ''' ユーザ　コンバート(移行:IDをキーにして)
        ''' </summary>
        ''' <param name="sourceList">変換前</param>
        ''' <param name="destList">変換後</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>移行件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV65.Device.UserAuth.CUserInfoCollection _
                                                , ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection _
                                                , ByVal intStartIndex As Integer _
                                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As Integer
            ' The full source list is converted to a new V23 collection with the same chain as
            ' CreateCollection. Any option-dependent handling therefore happens before the start
            ' index is involved.
            Dim destList23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = _
                V30toV23.UserAuth.CUser.CreateCollection(V65toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption))

            ' The start index and the caller's list reach only the V23toV20 MoveCollection, and
            ' its returned count is passed back unchanged.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(destList23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ユーザ　コンバート
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.UserAuth.CUserInfo _
                                        , ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo _
                                        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        ) As v2.DataObject.Device.UserAuth.CUserInfo
            ' The V65toV30 ConvertItem gets Nothing as destination plus the option object, and the
            ' V30toV23 step also gets Nothing. The caller's dest, taken ByVal, therefore matters
            ' only at the last stage.
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = _
                V30toV23.UserAuth.CUser.ConvertItem(V65toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(dest23, dest)
        End Function

        ''' <summary>
        ''' 認証ユーザ設定　コンバート
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <param name="oAppOption"></param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                                                    , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                    ) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' Authentication user settings use the same chain. oAppOption is again limited to the
            ' first stage, and the ByRef dest is forwarded only to the V23toV20 call.
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

            dest23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V65toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(dest23, dest)
        End Function

        ''' <summary>
        ''' 種類別カウンタ　コンバート
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter _
                                                    , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Counters here go through the CUser converters of each stage, not the CTrack ones
            ' that the track conversion uses for the same counter type. No option object is
            ' passed.
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            dest23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(V65toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(dest23, dest)
        End Function

        ''' <summary>
        ''' サイズ別カウンタ　コンバート
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter _
                                                    , ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Per-size counters follow the same CUser chain, with Nothing as the intermediate
            ' destinations.
            Dim dest23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            dest23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(V65toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(dest23, dest)
        End Function

    End Class
End Namespace
