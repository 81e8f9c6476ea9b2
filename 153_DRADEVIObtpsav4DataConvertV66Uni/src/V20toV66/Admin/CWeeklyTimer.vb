' Weekly-timer admin settings are converted from the V20 data model to the V66 model by chaining
' three existing stage converters: V20→V23, then V23→V30, then V30→V66. Each method passes the
' previous stage's result as the source of the next and hands Nothing as the destination to the
' two intermediate stages. Only the last stage sees the caller's dest, so intermediate objects
' never reach the caller. The class keeps no state, so its methods can be called in any order.
Namespace V20toV66.Admin
    '''<summary>コンバート処理クラス</summary>
    Public Class CWeeklyTimer

        ''' <summary>オブジェクトコンバート(オブジェクトに対する情報)</summary>
        ''' <param name="source">前バージョンのCWeeklyTimerクラス</param>
        ''' <param name="dest">変換先v4.0のCWeeklyTimerクラス</param>
        ''' <returns>変換結果として渡された<paramref name="dest">v4.0のCWeeklyTimer</paramref></returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nested calls run innermost first: the V20→V23 item conversion runs before V23→V30,
            ' and V30→V66 runs last with the caller's dest. A change in any stage's output type
            ' must therefore still match the next stage's input.
            Return DataConvertV66.UnityToUnity.V30toV66.Admin.CWeeklyTimer.ConvertItem( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), _
                   dest)
        End Function

        ''' <summary>リストコンバート処理(オブジェクトに対する情報)</summary>
        ''' <param name="source">前バージョンのCWeeklyTimerSettingCollectionクラス</param>
        ''' <returns>変換結果v4.0のCWeeklyTimerSettingCollectionクラス</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list variant takes no destination, so each stage's collection result is passed
            ' whole to the next stage. The value returned is whatever the V30→V66 list converter
            ' produces.
            Return DataConvertV66.UnityToUnity.V30toV66.Admin.CWeeklyTimer.ConvertList( _
              v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
               v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>オブジェクトコンバート(オブジェクトに対する情報)</summary>
        ''' <param name="source">前バージョンのCLunchTimeクラス</param>
        ''' <param name="dest">変換先v4.0のCLunchTimeクラス</param>
        ''' <returns>変換結果v4.0のCLunchTime</returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time parameters follow the same three-stage item chain, with Nothing as the
            ' intermediate destinations and the caller's dest passed only to the V30→V66 stage.
            Return DataConvertV66.UnityToUnity.V30toV66.Admin.CWeeklyTimer.ConvertLunchTime( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), _
                   dest)
        End Function

        ''' <summary>オブジェクトコンバート(オブジェクトに対する情報)</summary>
        ''' <param name="source">前バージョンのCOverTimeクラス</param>
        ''' <param name="dest">変換先v4.0のCOverTimeクラス</param>
        ''' <returns>変換結果v4.0のCOverTime</returns>
        ''' <remarks>dest=nullの場合、新規オブジェクトが返されます</remarks>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime parameters use the identical chain; only the converter method name differs
            ' from the lunch-time path.
            Return DataConvertV66.UnityToUnity.V30toV66.Admin.CWeeklyTimer.ConvertOverTime( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), _
                   dest)
        End Function

    End Class
End Namespace
