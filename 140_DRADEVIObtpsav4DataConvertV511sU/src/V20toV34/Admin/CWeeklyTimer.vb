' Converts version 2.0 weekly-timer settings into their version 3.4 form by chaining three
' existing one-step converters in a fixed order: V20toV23, then V23toV30, then V30toV34. Every
' method follows this same path, and each step's return value becomes the next step's input, so
' the v2.3 and v3.0 objects exist only as locals. Only the last step receives the caller's dest.
' The two intermediate steps are given a local that starts as Nothing. The order cannot change,
' because each step's parameter type is the previous step's result type.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V23toV30

Namespace V20toV34.Admin


    ''' <summary>
	''' CWeeklyTimerオブジェクトに対してのコンバートを実行する
	''' </summary>
	''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' コンバート
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate targets start as Nothing. The V20toV23 and V23toV30 converters
            ' receive these locals rather than any existing object, and the return values then
            ' replace them.
            Dim v23WeeklyTimer As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim v30WeeklyTimer As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' This is step one of three, from v2.0 to v2.3. The return value carries forward to
            ' the next step, not the ByRef argument.
            v23WeeklyTimer = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, v23WeeklyTimer)
           
            v30WeeklyTimer = V23toV30.Admin.CWeeklyTimer.ConvertItem(v23WeeklyTimer, v30WeeklyTimer)
            ' Only this final V30toV34 step sees the caller's dest, so any existing v3.4 object
            ' the caller passes in is handled here alone.
            Return V30toV34.Admin.CWeeklyTimer.ConvertItem(v30WeeklyTimer, dest)

        End Function

        ''' <summary>
        ''' リスト項目をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This is the same three-step chain written as nested calls. The innermost V20toV23
            ' list conversion runs first, and each outer call takes the collection returned by the
            ' inner one. No dest is involved, so the result is whatever the last step returns.
            Return V30toV34.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' ランチタイムをコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time parameters go through the same v2.3 and v3.0 intermediates as the weekly
            ' timer, using the CWeeklyTimer converter of each step.
            Dim v23LunchTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim v30LunchTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            v23LunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, v23LunchTime)
            
            v30LunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23LunchTime, v30LunchTime)
            Return V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(v30LunchTime, dest)

        End Function

        ''' <summary>
        ''' 超勤をコンバートする
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <param name="dest">コンバート先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) _
                As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime parameters follow the identical three-step path. The v2.3 and v3.0 locals
            ' start as Nothing and are replaced by each step's return value.
            Dim v23OverTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim v30OverTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            v23OverTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, v23OverTime)

            v30OverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23OverTime, v30OverTime)
            Return V30toV34.Admin.CWeeklyTimer.ConvertOverTime(v30OverTime, dest)

        End Function
    End Class

End Namespace
