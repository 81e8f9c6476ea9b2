' Converts user authentication and billing data from the V2 model to the V511s (V4) model by
' chaining the V20→V23, V23→V30 and V30→V511s converters, with the innermost call running first.
' The collection and counter methods are pure pass-through chains. ConvertItem and
' ConvertAuthUserSetting add one step after the chain: they copy the V2
' FunctionLimit.IsEnableOther flag from the original source into six V511s FunctionLimit flags, so
' those six mirror that one V2 value whatever the stages set. The collection methods call the
' library directly rather than ConvertItem, so their items keep whatever the stages produced for
' those flags.
Namespace V20toV511s.UserAuth

    ''' <summary>ユーザー認証/課金情報 変換処理</summary>
    Public Class CUser
        ''' <summary>
        ''' 「認証コントロール」「デバイス管理情報」「登録ユーザー種類設定」「状態管理情報」「詳細設定情報」
        ''' 「適用設定情報」「グローバルIPアドレス」の変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのインスタンス（CUserInfoCollectionクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v4.CUserInfoCollectionクラス）</returns>

        Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CUserInfoCollection) As V4.DataObjectV511s.Device.UserAuth.CUserInfoCollection
            ' Runs the three CreateCollection stages in sequence; the IsEnableOther copy done in
            ' ConvertItem is not applied here.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CUser.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' 「認証コントロール」「デバイス管理情報」「登録ユーザー種類設定」「状態管理情報」「詳細設定情報」
        ''' 「適用設定情報」「グローバルIPアドレス」の変換処理を行いコピーを返す。
        ''' </summary>
        ''' <param name="destList">コピー先オブジェクトのコレクション（v4.CUserInfoCollectionクラス）</param>
        ''' <param name="sourceList">コピー元オブジェクトのコレクション（CUserInfoCollectionクラス）</param>
        ''' <param name="intStartIndex">コピー開始のインデックス</param>
        ''' <returns>
        ''' コピー後の件数<br/>
        ''' コピー時、キーが重複している場合には-1が返されます。<br/>
        ''' </returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As V4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Builds V23 and then V30 collections from sourceList, then lets the V30toV511s
            ' MoveCollection insert into destList from intStartIndex and returns its result as is.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CUser.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 「認証コントロール」「デバイス管理情報」「登録ユーザー種類設定」「状態管理情報」「詳細設定情報」
        ''' 「適用設定情報」「グローバルIPアドレス」の変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CUserInfoクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CUserInfoクラス）</param>
        Overloads Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As V4.DataObjectV511s.Device.UserAuth.CUserInfo) As V4.DataObjectV511s.Device.UserAuth.CUserInfo

            ' The first two stages run with Nothing as their destination, giving a V30 user object
            ' that is held only locally as input to the last stage.
            Dim objDestV30 As V3.DataObjectV30.Device.UserAuth.CUserInfo = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' Only the caller's dest reaches the V30toV511s stage. The assignments that follow
            ' must stay after this call so that they overwrite whatever the stage set for those
            ' six flags. They read source directly, so source.AuthUserSetting.FunctionLimit must
            ' not be Nothing, or a NullReferenceException is raised. Example: IsEnableOther =
            ' False in V2 gives False for all six V511s flags.
            Dim objDestV4 As V4.DataObjectV511s.Device.UserAuth.CUserInfo = V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CUser.ConvertItem(objDestV30, dest)

            ' この項目はV2V3V4で一致します
            objDestV4.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV4.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV4.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV4.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV4.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDestV4.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' dest is ByVal, so callers must use this returned object, which carries the six
            ' overwritten flags.
            Return objDestV4

        End Function

        ''' <summary>
        ''' 「設定情報」「ユーザー依存機能設定」「ユーザー単位認証」
        ''' の変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CAuthUserSettingクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CAuthUserSettingクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v4.CAuthUserSettingクラス）</returns>
        Overloads Shared Function ConvertAuthUserSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting) As V4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting

            ' Same two-stage lead-in as ConvertItem, producing a local V30 setting with Nothing as
            ' each intermediate destination.
            Dim objDestV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            ' The final stage receives the caller's dest. The six assignments below then replace
            ' those FunctionLimit flags with source.FunctionLimit.IsEnableOther, so
            ' source.FunctionLimit must not be Nothing. Example: True in V2 yields True for all
            ' six flags.
            Dim objDestV4 As V4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting = V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CUser.ConvertAuthUserSetting(objDestV30, dest)

            ' この項目はV2V3V4で一致します
            objDestV4.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            objDestV4.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            objDestV4.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            objDestV4.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            objDestV4.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            objDestV4.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' Returns the final-stage object after the overwrite; the intermediate V23 and V30
            ' objects are not kept.
            Return objDestV4
        End Function

        ''' <summary>
        ''' タイプカウンタの変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CTypeCounterクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CTypeCounterクラス）</param>
        Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            ' Pure three-stage chain; type counters get no post-processing here.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CUser.ConvertTypeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' サイズ別カウンタの変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CSizeCounterクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CSizeCounterクラス）</param>
        Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            ' Pure three-stage chain; size counters get no post-processing here.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CUser.ConvertSizeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
