' Converts V2.3 weekly timer settings, along with their timer-setting collections and lunch-time
' and overtime parameters, to V6.1 by chaining the V23toV30 and V30toV61 admin converters. The
' V2.3 object is always turned into a V3.0 one first. That result and, where present, the caller's
' destination are passed to the second stage, whose return value is returned.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V30toV61.Admin

Namespace V23toV61.Admin
	''' <summary>
	''' Stateless set of shared methods; each one pairs one V23toV30 call with one V30toV61 call of
	''' the same name.
	''' </summary>
	Public Class CWeeklyTimer

        ''' <summary>
        ''' オブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換したオブジェクト</returns>
        Public Overloads Shared Function ConvertItem( _
                        ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
			' The weekly timer is converted to V3.0 with no destination, then to V6.1 into the
			' ByRef dest. The result of the V30toV61 step is returned.
			Return (V30toV61.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest))
		End Function

        ''' <summary>
        ''' オブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクト</returns>
        Public Overloads Shared Function ConvertList( _
            ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The timer-setting collection has no destination: the V3.0 collection built by the
            ' first stage is converted into a new V6.1 collection.
            Return V30toV61.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

		''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 昼休みの設定を変換します（V61用）。
        ''' </summary>
        ''' <param name="source">変換元クラス(V23)</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換後クラス(V61)</returns>
        ''' --------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertLunchTime( _
            ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time setting goes V2.3 to V3.0 with Nothing as destination, then V3.0 to V6.1
            ' with the caller's dest.
            Return V30toV61.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

		''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' 残業の設定を変換します（V61用）。
        ''' </summary>
        ''' <param name="source">変換元クラス(V23)</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns>変換後クラス(V61)</returns>
        ''' --------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertOverTime( _
            ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime setting uses the same two steps as ConvertLunchTime; dest reaches only the
            ' V30toV61 step.
            Return V30toV61.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function

	End Class
End Namespace
