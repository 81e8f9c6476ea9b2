' Converts user-track data from the V2 object model to the V511s (V4) object model by chaining
' three existing converters: V20→V23, then V23→V30, then V30→V511s. Each method nests the calls,
' so the innermost V20toV23 converter runs first and its result feeds the next stage. Only the
' last stage sees the caller's destination object. The intermediate stages are given Nothing as
' their destination, so no intermediate object is shared with the caller. The class has only
' shared functions and no fields, so any change to a field mapping belongs in one of the stage
' converters.
Namespace V20toV511s.UserAuth

    ''' <summary>ツリー情報 変換処理</summary>
    Public Class CTrack
        ''' <summary>
        ''' 「認証コントロール」「デバイス管理情報」「状態管理情報」「詳細設定情報」
        ''' 「適用設定情報」「グローバルIPアドレス」の変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトのインスタンス（CTrackInfoCollectionクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v4.CTrackInfoCollectionクラス）</returns>

        Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CTrackInfoCollection) As V4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection
            ' Converts the whole list stage by stage, so the V511s collection is built only from
            ' what the V23 and V30 collections carried; a field dropped by an earlier stage cannot
            ' be restored here. sourceList goes straight to the V20toV23 stage, so an empty or
            ' Nothing list is handled however that stage handles it.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CTrack.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' 「認証コントロール」「デバイス管理情報」「状態管理情報」「詳細設定情報」
        ''' 「適用設定情報」「グローバルIPアドレス」の変換処理を行いコピーを返す。
        ''' </summary>
        ''' <param name="destList">コピー先オブジェクトのコレクション（v4.CTrackInfoCollectionクラス）</param>
        ''' <param name="sourceList">コピー元オブジェクトのコレクション（CTrackInfoCollectionクラス）</param>
        ''' <param name="intStartIndex">コピー開始のインデックス</param>
        ''' <returns>
        ''' コピー後の件数<br/>
        ''' コピー時、キーが重複している場合には-1が返されます。<br/>
        ''' </returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As V2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As V4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first two stages build V23 and then V30 collections from sourceList. Only the
            ' V30toV511s MoveCollection touches destList, inserting from intStartIndex, and its
            ' count or -1 is returned unchanged. A -1 result therefore comes after both earlier
            ' conversions have already run.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CTrack.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 「認証コントロール」「デバイス管理情報」「状態管理情報」「詳細設定情報」
        ''' 「適用設定情報」「グローバルIPアドレス」の変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CTrackInfoクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CTrackInfoクラス）</param>
        Overloads Shared Function ConvertItem(ByVal source As V2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As V4.DataObjectV511s.Device.UserAuth.CTrackInfo) As V4.DataObjectV511s.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike in the other single-object methods, so the caller's
            ' variable cannot be replaced by the final stage; rely on the returned object. The
            ' V20toV23 and V23toV30 stages get Nothing as their destination, and their outputs are
            ' used only as input to the next stage.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' 「設定情報」「ユーザー依存機能設定」「ユーザー単位認証」
        ''' 「ユーザー依存カウンター」「状態管理カウンター」の変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CTrackSettingクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CTrackSettingクラス）</param>
        Overloads Shared Function ConvertTrackSetting(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As V4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
            ' Same three-stage chain for the track setting; only the caller's dest reaches the
            ' V30toV511s stage.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertTrackSetting(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' タイプカウンタの変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CTypeCounterクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CTypeCounterクラス）</param>
        Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As V4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            ' Pure three-stage chain; type counters get no extra processing in this class.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertTypeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' サイズ別カウンタの変換処理を行いインスタンスを返す。
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（CSizeCounterクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v4.CSizeCounterクラス）</param>
        Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            ' Pure three-stage chain; size counters get no extra processing in this class.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertSizeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
