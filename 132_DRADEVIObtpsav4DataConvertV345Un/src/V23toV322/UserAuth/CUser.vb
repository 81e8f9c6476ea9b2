' Converts 2.3 user-management data to 3.22, routing every call through a 4.0 intermediate. It
' covers user collections, single user records, user authentication settings, and the type and
' size counters. Each method runs the V23toV40 conversion with Nothing as its destination and
' passes the 4.0 result to the V40toV322 method of the same name. ConvertItem takes dest ByVal,
' while the setting and counter methods take it ByRef. No field is read or mapped in this class.
Namespace V23toV322.UserAuth
    ''' <summary>
    ''' データオブジェクトバージョン2.3→3.22変換モジュールクラス(ユーザー管理)
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー管理List(2.3)→ユーザー管理List(3.22)変換関数
        ''' </summary>
        ''' <param name="sourceList">変換対象Listデータ</param>
        ''' <returns>変換したListデータ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' The entire source list is converted to a 4.0 collection before the second stage
            ' starts, so memory holds both forms at once.
            Dim _wkV40List As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)

            ' Whatever the 4.0→3.22 stage builds is returned unchanged.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.CreateCollection(_wkV40List)

        End Function

        ''' <summary>
        ''' ユーザー管理List(2.3)→ユーザー管理List(3.22)変換関数
        ''' </summary>
        ''' <param name="sourceList">変換対象Listデータ</param>
        ''' <param name="destList">受取りListオブジェクト</param>
        ''' <param name="intStartIndex">受取りListオブジェクトの書込み開始位置</param>
        ''' <returns>変換処理件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The intermediate is built with CreateCollection, as in the method above, so
            ' MoveCollection converts all entries up front rather than one at a time.
            Dim _wkV40List As v4.DataObjectV40.Device.UserAuth.CUserInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.CreateCollection(sourceList)

            ' Writing into destList from intStartIndex, and the count returned, are handled
            ' entirely by the second stage. The ByRef destList lets that stage replace the
            ' caller's reference.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.MoveCollection(_wkV40List, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー管理データ変換関数
        ''' </summary>
        ''' <param name="source">変換元のユーザー管理データインスタンス</param>
        ''' <param name="dest">変換後のユーザー管理データインスタンス 初期値：Nothing</param>
        ''' <returns>変換後のユーザー管理データインスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV322.Device.UserAuth.CUserInfo) As v4.DataObjectV322.Device.UserAuth.CUserInfo

            ' The first stage gets Nothing, not the caller's dest, so the 2.3 record is always
            ' converted into an instance the 2.3→4.0 stage provides.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.CUserInfo = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is ByVal, so only mutations of an existing object, not a reassignment, can
            ' reach the caller through it; the return value carries the result.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertItem(_wkV40dest, dest)

        End Function

        ''' <summary>
        ''' ユーザー認証：ユーザー認証 認証設定変換関数
        ''' </summary>
        ''' <param name="source">設定を設定したインスタンス</param>
        ''' <param name="dest">設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>設定を取得したインスタンス</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                      As v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting


            ' The authentication-setting conversion builds a local 4.0 object, which is dropped
            ' once this method returns.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            ' The ByRef dest lets the 4.0→3.22 stage fill or replace the caller's instance.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertAuthUserSetting(_wkV40dest, dest)

        End Function

        ''' <summary>
        ''' ユーザー別 - 使用メーター設定 変換関数
        ''' </summary>
        ''' <param name="source">設定を設定したインスタンス</param>
        ''' <param name="dest">設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>設定を取得したインスタンス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                          ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) _
                                           As v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter


            ' The per-user usage-meter counters take the same two-stage route as the track
            ' counters in CTrack.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            ' The result comes back both through the return value and through the ByRef dest.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertTypeCounter(_wkV40dest, dest)

        End Function

        ''' <summary>
        ''' ユーザー別 - 用紙サイズ データ変換関数
        ''' </summary>
        ''' <param name="source">データ設定を設定したインスタンス</param>
        ''' <param name="dest">データ設定を取得するインスタンス(直接編集する為省略不可)</param>
        ''' <returns>データ設定を取得したインスタンス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) _
                                           As v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter


            ' Paper-size counters start from a 4.0 object produced with Nothing as its
            ' destination.
            Dim _wkV40dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV345.UnityToUnity.V23toV40.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            ' The final 3.22 size counter is whatever the second stage produces, so any change to
            ' the mapping belongs in one of the two stage converters.
            Return v4.DataConvertV345.UnityToUnity.V40toV322.UserAuth.CUser.ConvertSizeCounter(_wkV40dest, dest)

        End Function

#Region "プライベートメソッド群"

#End Region
    End Class
End Namespace
