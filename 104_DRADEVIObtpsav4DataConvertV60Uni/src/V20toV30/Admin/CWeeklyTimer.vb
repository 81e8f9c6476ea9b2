' Converts weekly-timer settings from the V2.0 model to the V3.0 model, always going through the
' V2.3 model first. The class covers the whole timer, the timer-setting collection, the lunch-time
' parameter and the overtime parameter. Each method calls the matching V20toV23 converter to build
' a V2.3 working object, passing Nothing as that stage's destination. It then hands the working
' object to the matching V23toV30 converter, together with the caller's dest where the method has
' one. The first stage must finish before the second starts, because the second stage reads only
' the V2.3 object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.Admin
    ' 機能：管理者設定の週間タイマーをV2.0型からV3.0型へ変換するクラス
    ''' <summary>
    ''' 管理者設定の週間タイマーをV2.0型からV3.0型へ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ' 機能：週間タイマーをV2.0型からV3.0型へ変換して返す
        '
        ' 返値：変換先オブジェクト
        '
        ' 機能説明：週間タイマーをV2.0型からV3.0型へ変換して返す
        ''' <summary>
        ''' CWeeklyTimerオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>

        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' 時刻を作成し、すべてのデータをコピー
            Dim objWork As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' The value returned, and what happens to the by-reference dest, both come from the
            ' V2.3-to-V3.0 timer converter.
            Return (DataConvertV60.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objWork, dest))

        End Function

        ' 機能：管理者設定の週間タイマーのコレクションをV2.0型からV3.0型へ変換するメソッド
        '
        ' 返値：変換先コレクション
        '
        ' 機能説明：管理者設定の週間タイマーのコレクションをV2.0型からV3.0型へ変換します
        ''' <summary>
        ''' CWeeklyTimerClassオブジェクトのコレクションを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>

        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                        As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' 時刻リストを作成し、すべてのデータをコピー
            Dim objWork As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            ' The collection version takes no destination, so the returned V3.0 collection is the
            ' one built by the second stage from the V2.3 working list.
            Return (DataConvertV60.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(objWork))

        End Function

        ' 機能：昼休み時間をV2.0型からV3.0型へ変換して返す
        '
        ' 返値：変換先オブジェクト
        '
        ' 機能説明：昼休み時間をV2.0型からV3.0型へ変換して返す
        ''' <summary>
        ''' CLunchTimeオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>

        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' 時刻（昼休み時間）を作成し、すべてのデータをコピー
            Dim objWork As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' The lunch-time parameter follows the same two-stage path, with dest forwarded only
            ' to the V2.3-to-V3.0 step.
            Return (DataConvertV60.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objWork, dest))

        End Function

        ' 機能：残業時間をV2.0型からV3.0型へ変換して返す
        '
        ' 返値：変換先オブジェクト
        '
        ' 機能説明：残業時間をV2.0型からV3.0型へ変換して返す
        ''' <summary>
        ''' COverTimeオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>

        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' 時刻（残業時間）を作成し、すべてのデータをコピー
            Dim objWork As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' The overtime parameter is converted the same way, and the V3.0 result comes from the
            ' second stage.
            Return (DataConvertV60.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objWork, dest))

        End Function

    End Class

End Namespace
