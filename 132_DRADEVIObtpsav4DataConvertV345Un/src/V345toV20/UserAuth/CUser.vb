' Converts V345 user information to V20 form: user collections, single user entries,
' authenticated-user settings, and per-type and per-paper-size counters. Every method runs the
' V345toV30 converter first, feeds its result to V30toV23, and then feeds that result to V23toV20,
' returning the final output. The two intermediate stages receive Nothing as their target, so any
' destination the caller passes is used only by the V23toV20 step. Nothing is stored between
' calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV20.UserAuth
    Public Class CUser

#Region " CreateCollection - Static - Public "


        ''' <summary>
        ''' ユーザー情報コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">[Desc]Device.UserInfoのコレクション[/Desc]</param>
        ''' <returns>[Desc]DataObject.UserInfoのコレクション[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection) As DataObject.Device.UserAuth.CUserInfoCollection
            ' Each stage creates its own collection from the previous one, so the returned V20
            ' collection is built without touching any caller-owned list.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V345toV30.UserAuth.CUser.CreateCollection(sourceList)))

        End Function

#End Region

#Region " MoveCollection - Static - Public "

        ''' <summary>
        ''' 変換元のコレクションのデータを1件毎に変更先のコレクションへ格納する
        ''' </summary>
        ''' <param name="sourceList">[Desc]変換元UserInfoクラスのコレクション[/Desc]</param>
        ''' <param name="destList">[Desc]変換先UserInfoクラスのコレクション[/Desc]</param>
        ''' <param name="intStartIndex">[Desc]格納を開始するコレクション内キー番号[/Desc]</param>
        ''' <returns>格納件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DataObject.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            ' The V30 and V23 collections are built in full first. Only then does V23toV20's
            ' MoveCollection store the V23 entries into destList, beginning at key intStartIndex,
            ' and its stored-item count is returned as is. The ByRef destList is passed straight
            ' into that final call.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(UnityToUnity.V345toV30.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

#End Region

#Region " ConvertUserInfo - Static - Public "

        ''' <summary>
        ''' ユーザー情報クラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元ユーザー情報クラス[/Desc]</param>
        ''' <param name="dest">[Desc]変換先ユーザー情報クラス[/Desc]</param>
        ''' <returns>[Desc]変換されたユーザー情報クラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DataObject.Device.UserAuth.CUserInfo) As DataObject.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, so even if the final stage replaces the object, the caller's own
            ' variable keeps pointing at what was passed in. Use the return value as the converted
            ' user.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(UnityToUnity.V345toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)

        End Function

#End Region

#Region " ConvertAuthUserSetting - Static - Public "

        ''' <summary>
        ''' 認証ユーザー設定クラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元認証ユーザー設定クラス[/Desc]</param>
        ''' <param name="dest">[Desc]変換先認証ユーザー設定クラス[/Desc]</param>
        ''' <returns>[Desc]変換された認証ユーザー設定クラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As DataObject.Device.UserAuth.Parameter.CAuthUserSetting
            ' The authenticated-user setting is carried through V30 and V23 forms with no target,
            ' and only the V23toV20 step is given the caller's dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(UnityToUnity.V345toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest)
        End Function

#End Region

#Region " ConvertTypeCounter - Static - Public "

        ''' <summary>
        ''' タイプ別カウンタークラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元タイプ別カウンタークラス[/Desc]</param>
        ''' <returns>[Desc]変換されたタイプ別カウンタークラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Per-type counters follow the same chain; only the last stage sees dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(UnityToUnity.V345toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

#End Region

#Region " ConvertSizeCounter - Static - Public "

        ''' <summary>
        ''' 用紙サイズ別カウンタークラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元用紙サイズ別カウンタークラス[/Desc]</param>
        ''' <returns>[Desc]変換された用紙サイズ別カウンタークラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Per-paper-size counters are converted the same way, and the returned object from
            ' V23toV20 is the result.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(UnityToUnity.V345toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
