' Converts 2.3 CTrack data (職員管理) to 3.22 using 4.0, not 3.0, as the intermediate version. Every
' method calls a V23toV40 converter and passes its output to the matching V40toV322 method. This
' covers collections, single records, track settings, type counters and size counters. The first
' stage is always given Nothing as its destination, and the caller's dest reaches only the second
' stage. ConvertItem takes dest ByVal while the setting and counter methods take it ByRef, so
' whether a reassigned dest reaches the caller differs by method.
Namespace V23toV322.UserAuth
    ''' <summary>
    ''' データオブジェクトバージョン2.3→3.22変換モジュールクラス(職員管理)
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' 職員管理List(2.3)→職員管理List(3.22)変換関数
        ''' </summary>
        ''' <param name="sourceList">変換対象Listデータ</param>
        ''' <returns>変換したListデータ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection

            ' The whole source collection becomes a 4.0 collection before any 3.22 element is
            ' produced, so both versions are held in memory together.
            Dim _wkV40List As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList)

            ' The returned collection comes entirely from the 4.0→3.22 stage.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(_wkV40List)

        End Function

        ''' <summary>
        ''' 職員管理List(2.3)→職員管理List(3.22)変換関数
        ''' </summary>
        ''' <param name="sourceList">変換対象Listデータ</param>
        ''' <param name="destList">受取りListオブジェクト</param>
        ''' <param name="intStartIndex">受取りListオブジェクトの書込み開始位置</param>
        ''' <returns>変換処理件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' MoveCollection reuses CreateCollection for the first stage, so every source entry is
            ' converted to 4.0 before anything is written to destList.
            Dim _wkV40List As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(sourceList)

            ' The use of intStartIndex and the returned count belong to the second stage. destList
            ' is ByRef, so that stage may also replace the caller's collection reference.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(_wkV40List, destList, intStartIndex)

        End Function
        ''' <summary>
        ''' 職員管理データ変換関数
        ''' </summary>
        ''' <param name="source">変換元の職員管理データインススタンス</param>
        ''' <param name="dest">変換後の職員管理データインスタンス 初期値：Nothing</param>
        ''' <returns>変換後の職員管理データインスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                             ByVal dest As v4.DataObjectV322.Device.UserAuth.CTrackInfo) As v4.DataObjectV322.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the 4.0 destination, so this call does not receive any instance
            ' from the caller.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.CTrackInfo = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' Because dest is ByVal here, a reassignment of it inside the second stage does not
            ' reach the caller. Callers must use the return value.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(_wkV40dest, dest)

        End Function

        ''' <summary>
        ''' ユーザー認証：職員認証 認証設定変換関数
        ''' </summary>
        ''' <param name="source">設定を設定したインスタンス</param>
        ''' <param name="dest">設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>設定を取得したインスタンス</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) _
                                                      As v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting


            ' Track settings follow the same chain. The caller's dest is not given to the 2.3→4.0
            ' stage.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            ' dest is forwarded ByRef, so an instance the 4.0→3.22 stage assigns to it replaces
            ' the caller's reference as well as being returned.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(_wkV40dest, dest)

        End Function

        ''' <summary>
        ''' 職員別- 使用メーター設定 変換関数
        ''' </summary>
        ''' <param name="source">設定を設定したインスタンス</param>
        ''' <param name="dest">設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>設定を取得したインスタンス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                          ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) _
                                           As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter


            ' The usage-meter counter follows the same pattern, with a local 4.0 object built from
            ' Nothing.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            ' The result is both returned and, through the ByRef dest, available to the caller.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(_wkV40dest, dest)

        End Function

        ''' <summary>
        ''' 職員別 - 用紙サイズ データ変換関数
        ''' </summary>
        ''' <param name="source">データ設定を設定したインスタンス</param>
        ''' <param name="dest">データ設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>データ設定を取得したインスタンス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) _
                                           As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter


            ' Paper-size counters are converted to 4.0 first. The intermediate object is discarded
            ' after this method returns.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            ' The final 3.22 object comes only from the second stage. Nothing is mapped in this
            ' class.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(_wkV40dest, dest)

        End Function

#Region "プライベートメソッド群"

#End Region

    End Class
End Namespace
