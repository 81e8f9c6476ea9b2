' Converts user-authentication data from the V50 data objects down to the v2 (V20) objects by
' chaining three other converters: V50toV30, then V30toV23, then the v2 V23toV20 converter. No
' field mapping is done here. Each method feeds one stage's result into the next, and the types
' fix that order: the V30toV23 stage only accepts a V30 object, and the final stage only accepts a
' V23 object. The V50-only inputs, IsNeedTrack and oAppOption, reach just the first stage.
' Authentication settings, track IDs and users each get collection, single-item and settings
' conversions.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V50toV20.UserAuth
#Region "認証共通"
    ''' <summary>
    ''' 認証共通設定I/Fの値変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 汎用認証設定I/Fへの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As v2.DataObject.Device.UserAuth.CAuthSetting

            ' Each intermediate object starts as Nothing, so the V50toV30 and V30toV23 stages get
            ' no existing destination. The only destination the caller supplies is dest, and it
            ' goes to the final stage.
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.CAuthSetting = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing

            paramSourceV50 = source

            ' IsNeedTrack is used only by the V50toV30 stage, because the later stages take no
            ' such flag. Anything it controls must already be reflected in the V30 object handed
            ' on.
            paramTmpV30 = V50toV30.UserAuth.CAuthSetting.ConvertItem(paramSourceV50, paramTmpV30, IsNeedTrack)
            paramTmpV23 = V30toV23.UserAuth.CAuthSetting.ConvertItem(paramTmpV30, paramTmpV23)

            ' The caller's dest goes to the final stage, and that stage's return value is what
            ' this method returns. dest is not reassigned here, so callers should take the
            ' returned object.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(paramTmpV23, dest)

        End Function

        ''' <summary>
        ''' Converts one Active Directory domain entry through the same V50 to V30 to V23 to V20
        ''' chain. The nested V50toV30 call runs first. No destination is passed to any stage, so
        ''' the result is whatever the v2 stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim paramTmp As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim result As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            paramTmp = V30toV23.UserAuth.CAuthSetting.ConvertList(V50toV30.UserAuth.CAuthSetting.ConvertList(source))
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(paramTmp)

            Return result
        End Function
    End Class
#End Region

#Region "ユーザー設定"

    ''' <summary>
    ''' トラックID設定I/Fの値変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' トラックID情報のコレクション値変換処理
        ''' </summary>
        ''' <param name="sourceList">[IN]変換元のオブジェクトリスト</param>
        ''' <returns>変換データ格納先のオブジェクトリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection _
                                        ) As v2.DataObject.Device.UserAuth.CTrackInfoCollection

            'コレクション要素の値変換
            Dim result As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' Declared in V23, V30 order, but the assignments below fill the V30 collection first,
            ' which is the order that matters.
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The first two stages build whole collections with CreateCollection, and the last
            ' stage produces the v2 collection that is returned.
            paramTmpV30 = V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            paramTmpV23 = V30toV23.UserAuth.CTrack.CreateCollection(paramTmpV30)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(paramTmpV23)

            Return result
        End Function

        ''' <summary>
        ''' トラックID情報のコレクション値変換処理
        ''' </summary>
        ''' <param name="sourceList">[IN]変換元のオブジェクトリスト</param>
        ''' <param name="destList">[OUT]変換データ格納先のオブジェクトリスト</param>
        ''' <param name="intStartIndex">整理番号の開始インデックス</param>
        ''' <returns>次の整理番号の開始インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            'コレクション要素の値変換
            Dim nextIndex As Integer = 0
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Even for a move, the V30 and V23 steps go through CreateCollection to build
            ' intermediate collections. Only the v2 stage receives destList and intStartIndex.
            paramTmpV30 = V50toV30.UserAuth.CTrack.CreateCollection(sourceList)
            paramTmpV23 = V30toV23.UserAuth.CTrack.CreateCollection(paramTmpV30)
            ' The value returned is the next numbering start index computed by the v2 stage,
            ' passed back unchanged. A caller can feed it in as intStartIndex on a later
            ' MoveCollection call.
            nextIndex = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(paramTmpV23, destList, intStartIndex)

            Return nextIndex

        End Function

        ''' <summary>
        ''' トラックID情報の変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

            '各プロパティの値変換
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the destination to both intermediate stages. They are nested so
            ' that V50toV30 runs first and its V30 result feeds V30toV23.
            paramTmpV23 = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            ' dest is ByVal here, so reassigning it changes only this method's local copy. The
            ' caller sees the converted object only through the return value.
            dest = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(paramTmpV23, dest)

            Return dest

        End Function

        ''' <summary>
        ''' トラックID設定（台数制御）I/Fの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            '型情報
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing


            ' source is only copied into a typed local; the same object is passed on to the first
            ' stage.
            paramSourceV50 = source

            ' Each stage receives the previous stage's output and a Nothing destination variable.
            ' The assignment captures whatever object that stage returns.
            paramTmpV30 = V50toV30.UserAuth.CTrack.ConvertTrackSetting(paramSourceV50, paramTmpV30)
            paramTmpV23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(paramTmpV30, paramTmpV23)

            ' The final stage's result is returned without being stored into dest here, so any
            ' change to the caller's variable comes from the final stage alone.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(paramTmpV23, dest)

        End Function

        ''' <summary>
        ''' タイプ別カウンタI/Fの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            '型情報
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing


            paramSourceV50 = source

            ' These are CTrack's own counter converters in each stage, separate from CUser's, even
            ' though the V50 and v2 types match those in CUser.ConvertTypeCounter.
            paramTmpV30 = V50toV30.UserAuth.CTrack.ConvertTypeCounter(paramSourceV50, paramTmpV30)
            paramTmpV23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(paramTmpV30, paramTmpV23)

            ' Unlike CUser.ConvertTypeCounter, the result is returned directly rather than first
            ' assigned back to dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(paramTmpV23, dest)

        End Function

        ''' <summary>
        ''' サイズ別カウンターI/Fの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            '型情報
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing


            paramSourceV50 = source

            ' Same three-stage route as the type counter, using the size-counter converters of the
            ' track classes.
            paramTmpV30 = V50toV30.UserAuth.CTrack.ConvertSizeCounter(paramSourceV50, paramTmpV30)
            paramTmpV23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(paramTmpV30, paramTmpV23)

            ' As with the other CTrack settings, the value comes back only through the return;
            ' dest is not reassigned in this method.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(paramTmpV23, dest)

        End Function

    End Class

#End Region

#Region "ユーザー設定"

    ''' <summary>
    ''' ユーザー設定I/Fの値変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "コレクション"

        ''' <summary>
        ''' ユーザー情報のコレクション値変換処理
        ''' </summary>
        ''' <param name="sourceList">[IN]変換元のオブジェクトリスト</param>
        ''' <returns>変換データ格納先のオブジェクトリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection

            'コレクション要素の値変換
            Dim result As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' oAppOption goes only to the V50toV30 user conversion. The later stages receive just
            ' the V30 or V23 collection.
            paramTmpV30 = V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            paramTmpV23 = V30toV23.UserAuth.CUser.CreateCollection(paramTmpV30)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(paramTmpV23)

            Return result
        End Function

        ''' <summary>
        ''' ユーザー情報のコレクション値変換処理
        ''' </summary>
        ''' <param name="sourceList">[IN]変換元のオブジェクトリスト</param>
        ''' <param name="destList">[OUT]変換データ格納先のオブジェクトリスト</param>
        ''' <param name="intStartIndex">整理番号の開始インデックス</param>
        ''' <returns>次の整理番号の開始インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            'コレクション要素の値変換
            Dim nextIndex As Integer = 0
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CUserInfoCollection
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' As in CTrack.MoveCollection, the intermediate stages create collections. Only the v2
            ' stage writes into destList starting at intStartIndex.
            paramTmpV30 = V50toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            paramTmpV23 = V30toV23.UserAuth.CUser.CreateCollection(paramTmpV30)
            ' The next start index from the v2 stage is returned unchanged, so numbering can
            ' continue across calls.
            nextIndex = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(paramTmpV23, destList, intStartIndex)

            Return nextIndex

        End Function

#End Region

        ''' <summary>
        ''' ユーザー情報の変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo

            '各プロパティの値変換
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.CUserInfo

            ' oAppOption is used only by the first, innermost call, and both intermediate
            ' destinations are Nothing.
            paramTmpV23 = V30toV23.UserAuth.CUser.ConvertItem(V50toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)

            ' Assigning dest changes only the local ByVal copy; the return value carries the
            ' result to the caller.
            dest = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(paramTmpV23, dest)

            Return dest

        End Function

        ''' <summary>
        ''' ユーザー設定（台数制御）I/Fの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <param name="oAppOption">[IN]AppOption情報</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            '型情報
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing


            paramSourceV50 = source

            ' The AppOption information is needed only when converting from V50. V30toV23 and
            ' V23toV20 work on the already converted object.
            paramTmpV30 = V50toV30.UserAuth.CUser.ConvertAuthUserSetting(paramSourceV50, paramTmpV30, oAppOption)
            paramTmpV23 = V30toV23.UserAuth.CUser.ConvertAuthUserSetting(paramTmpV30, paramTmpV23)

            ' Returned without assigning back to dest, unlike the two counter conversions below.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(paramTmpV23, dest)

        End Function

        ''' <summary>
        ''' タイプ別カウンタI/Fの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            '型情報
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing


            paramSourceV50 = source

            ' Uses CUser's counter converters, not CTrack's, although the V50 and v2 types are the
            ' same as in CTrack.ConvertTypeCounter.
            paramTmpV30 = V50toV30.UserAuth.CUser.ConvertTypeCounter(paramSourceV50, paramTmpV30)
            paramTmpV23 = V30toV23.UserAuth.CUser.ConvertTypeCounter(paramTmpV30, paramTmpV23)

            ' Storing the final result in the ByRef dest means the caller's variable holds the
            ' converted object as well as receiving it as the return value.
            dest = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(paramTmpV23, dest)

            Return dest

        End Function

        ''' <summary>
        ''' サイズ別カウンターI/Fの値変換処理
        ''' </summary>
        ''' <param name="source">[IN]変換元のオブジェクト</param>
        ''' <param name="dest">[OUT]変換データ格納先のオブジェクト</param>
        ''' <returns>変換データ格納先のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            '型情報
            Dim paramSourceV50 As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim paramTmpV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim paramTmpV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing


            paramSourceV50 = source

            ' Uses CUser's size-counter converters rather than CTrack's, with the same V50 and v2
            ' types.
            paramTmpV30 = V50toV30.UserAuth.CUser.ConvertSizeCounter(paramSourceV50, paramTmpV30)
            paramTmpV23 = V30toV23.UserAuth.CUser.ConvertSizeCounter(paramTmpV30, paramTmpV23)

            ' Like the type counter, the result is stored back into the ByRef dest before
            ' returning.
            dest = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(paramTmpV23, dest)

            Return dest

        End Function

    End Class

#End Region


End Namespace
