' Converts V3.0 user authentication data into V2.0 objects. This covers the authentication setting
' with its domain info, per-unit track records, and per-user records with their settings and type
' and size counters. Every method runs two stages: the DataConvertV52 V30toV23 converter builds a
' V2.3 intermediate, passing Nothing wherever a target is accepted, and the matching
' DataConvertV23 V23toV20 method turns it into V2.0. CTrack and CUser each route their counters
' through their own class in both stages, although the parameter types match. The two ConvertItem
' methods that take dest ByVal cannot hand a new instance back through that argument.
Namespace V30toV20.UserAuth
    #Region "認証設定"

    ''' <summary>
    ''' 認証設定クラスを他のバージョンの認証設定クラスへコンバート
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' バージョン3.0の認証設定クラスから、バージョン2.0の認証設定クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定クラス</param>
        ''' <param name="dest">バージョン2.0の認証設定クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0の認証設定クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            ' Stage one creates the V2.3 setting itself because the target passed is Nothing.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' dest is ByRef, so a V2.0 instance that stage two assigns to it is visible to the
            ' caller after return.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(sourceV23, dest)
        End Function


        ''' <summary>
        ''' バージョン3.0の認証設定自動登録情報パラメータコレクションクラスから、バージョン2.0の認証設定自動登録情報パラメータコレクションクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定自動登録情報パラメータコレクションクラス</param>
        ''' <returns>バージョン2.0の認証設定自動登録情報パラメータコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info is converted as a whole from V3.0 to V2.3; this method takes no
            ' caller-supplied target.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
            ' Stage two turns the V2.3 domain info into the V2.0 object returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(sourceV23)
        End Function

    End Class

    #End Region 'CAuth

    #Region "アクセス管理設定（集計単位）"

    ''' <summary>
    ''' アクセス管理設定（集計単位）クラスを他のバージョンのアクセス管理設定（集計単位）クラスへコンバート
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（集計単位）コレクションクラスから、バージョン2.0のアクセス管理設定（集計単位）コレクションクラスを生成する。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0のアクセス管理設定（集計単位）コレクションクラス</param>
        ''' <returns>バージョン2.0のアクセス管理設定（集計単位）コレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' Stage one builds a new V2.3 collection from all of sourceList.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' The returned V2.0 collection is the one stage two creates from that intermediate.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(dest)
        End Function

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（集計単位）コレクションクラス内の要素を、バージョン2.0のアクセス管理設定（集計単位）コレクションクラスへコピーする。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0のアクセス管理設定（集計単位）コレクションクラス</param>
        ''' <param name="destList">バージョン2.0のアクセス管理設定（集計単位）コレクションクラス</param>
        ''' <param name="intStartIndex">バージョン2.0のアクセス管理設定（集計単位）コレクションクラスの書き込み開始インデックス</param>
        ''' <returns>書き込まれた要素数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' As in CreateCollection, the whole source is converted into a new V2.3 collection
            ' before any writing, so a failure in stage one leaves destList unchanged by this
            ' method.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' Writing starts at intStartIndex in destList, and the returned count is what stage
            ' two reports. Because destList is ByRef, any replacement it makes reaches the caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(dest, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（集計単位）クラスから、バージョン2.0のアクセス管理設定（集計単位）クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（集計単位）クラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（集計単位）クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（集計単位）クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Stage one is given Nothing, so it builds its own V2.3 track record regardless of
            ' dest.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal here, unlike most methods in this file. If stage two creates a new
            ' instance for a Nothing dest, only the return value carries it and the caller's
            ' variable stays Nothing, so callers must use the returned object.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(sourceV23, dest)
        End Function

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（集計単位）アカウントトラック設定パラメータクラスから、バージョン2.0のアクセス管理設定（集計単位）アカウントトラック設定パラメータクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（集計単位）アカウントトラック設定パラメータクラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（集計単位）アカウントトラック設定パラメータクラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（集計単位）アカウントトラック設定パラメータクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting parameter is converted to a fresh V2.3 intermediate, with Nothing
            ' as target.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' dest is ByRef and forwarded, so an instance stage two assigns is seen by the caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(sourceV23, dest)
        End Function


        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（集計単位）枚数種別集計クラスから、バージョン2.0のアクセス管理設定（集計単位）枚数種別集計クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（集計単位）枚数種別集計クラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（集計単位）枚数種別集計クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（集計単位）枚数種別集計クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Uses CTrack's own V30toV23 counter conversion rather than CUser's, even though the
            ' types are identical.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            ' Stage two likewise uses the CTrack variant; dest is forwarded ByRef.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(sourceV23, dest)
        End Function

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（集計単位）用紙サイズ集計クラスから、バージョン2.0のアクセス管理設定（集計単位）用紙サイズ集計クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（集計単位）用紙サイズ集計クラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（集計単位）用紙サイズ集計クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（集計単位）用紙サイズ集計クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter follows the same route as the type counter: a CTrack-specific V2.3
            ' conversion with Nothing as target.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            ' CTrack's V23toV20 size counter conversion fills or assigns dest, and its result is
            ' returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(sourceV23, dest)

        End Function

    End Class

    #End Region 'CTrack

    #Region "アクセス管理設定（ユーザー毎）"

    ''' <summary>
    ''' アクセス管理設定（ユーザー毎）クラスを他のバージョンのアクセス管理設定（ユーザー毎）クラスへコンバート
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（ユーザー毎）コレクションクラスから、バージョン2.0のアクセス管理設定（ユーザー毎）コレクションクラスを生成する。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0のアクセス管理設定（ユーザー毎）コレクションクラス</param>
        ''' <returns>バージョン2.0のアクセス管理設定（ユーザー毎）コレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            ' Per-user collection: stage one converts every entry of sourceList into a new V2.3
            ' collection.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' The V2.0 user collection returned is created by stage two from the intermediate.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(dest)
        End Function

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（ユーザー毎）コレクションクラス内の要素を、バージョン2.0のアクセス管理設定（ユーザー毎）コレクションクラスへコピーする。
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0のアクセス管理設定（ユーザー毎）コレクションクラス</param>
        ''' <param name="destList">バージョン2.0のアクセス管理設定（ユーザー毎）コレクションクラス</param>
        ''' <param name="intStartIndex">バージョン2.0のアクセス管理設定（ユーザー毎）コレクションクラスの書き込み開始インデックス</param>
        ''' <returns>書き込まれた要素数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The full source is converted into a new V2.3 collection first; nothing is written to
            ' destList if this step throws.
            Dim dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
            ' Stage two copies into destList starting at intStartIndex and returns how many
            ' elements it wrote. destList is ByRef, so a reassignment reaches the caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(dest, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（ユーザー毎）クラスから、バージョン2.0のアクセス管理設定（ユーザー毎）クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（ユーザー毎）クラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（ユーザー毎）クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（ユーザー毎）クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo

            ' Nothing as target makes stage one produce a new V2.3 user record.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is ByVal, as in CTrack.ConvertItem, so a V2.0 instance created for a Nothing
            ' dest is available only through the return value, not through the caller's variable.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(sourceV23, dest)
        End Function


        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（ユーザー毎）アカウントトラック設定パラメータクラスから、バージョン2.0のアクセス管理設定（ユーザー毎）アカウントトラック設定パラメータクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（ユーザー毎）アカウントトラック設定パラメータクラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（ユーザー毎）アカウントトラック設定パラメータクラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（ユーザー毎）アカウントトラック設定パラメータクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            ' The per-user account setting parameter goes through a fresh V2.3 intermediate first.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' dest is forwarded ByRef, so a new instance assigned by stage two reaches the caller.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(sourceV23, dest)
        End Function


        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（ユーザー毎）枚数種別集計クラスから、バージョン2.0のアクセス管理設定（ユーザー毎）枚数種別集計クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（ユーザー毎）枚数種別集計クラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（ユーザー毎）枚数種別集計クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（ユーザー毎）枚数種別集計クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter


            ' Uses CUser's own V30toV23 counter conversion, separate from the CTrack method with
            ' the same signature.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            ' Stage two uses the CUser variant as well; its returned V2.0 counter is the result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(sourceV23, dest)
        End Function

        ''' <summary>
        ''' バージョン3.0のアクセス管理設定（ユーザー毎）用紙サイズ集計クラスから、バージョン2.0のアクセス管理設定（ユーザー毎）用紙サイズ集計クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0のアクセス管理設定（ユーザー毎）用紙サイズ集計クラス</param>
        ''' <param name="dest">バージョン2.0のアクセス管理設定（ユーザー毎）用紙サイズ集計クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0のアクセス管理設定（ユーザー毎）用紙サイズ集計クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters take the CUser-specific route: a V2.3 intermediate created with
            ' Nothing as target.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            ' CUser's V23toV20 size counter conversion receives dest ByRef, and its result is
            ' returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(sourceV23, dest)

        End Function

    End Class

    #End Region 'CUser

End Namespace
