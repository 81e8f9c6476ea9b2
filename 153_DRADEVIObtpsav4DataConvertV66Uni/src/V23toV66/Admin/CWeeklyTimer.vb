' Converts weekly-timer data from V23 to V66: the timer itself, its setting collection, and the
' lunch-time and overtime parameters. Each method runs V23toV30 first, passing Nothing as the
' destination wherever that method takes one. It then gives the V30 object, plus the caller's dest
' if the method has one, to the V30toV66 method of the same name and returns its result. No state
' is shared between calls, so the methods can be used independently.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV66.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' V23に対応する
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		''' <returns>変換先インスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
			' Intermediate V30 timer; the caller's dest plays no part in this first step.
			Dim objWeeklyTimer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

			'V2→V3
			objWeeklyTimer = V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

			'V3→V4
			Return V30toV66.Admin.CWeeklyTimer.ConvertItem(objWeeklyTimer, dest)

		End Function

        ''' <summary>
        ''' V23に対応する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先インスタンス</returns>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting collection has no dest parameter, so the V66 collection returned is the
            ' one produced by the second stage.
            Dim objList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			'V2→V3
			objList = V23toV30.Admin.CWeeklyTimer.ConvertList(source)

			'V3→V4
			Return V30toV66.Admin.CWeeklyTimer.ConvertList(objList)

		End Function

        ''' <summary>
        ''' V23に対応する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先インスタンス</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time takes the same two steps as the timer; dest is ByRef and is handed only
            ' to the V30toV66 stage.
            Dim objLunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'V2→V3
            objLunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            'V3→V4
            Return V30toV66.Admin.CWeeklyTimer.ConvertLunchTime(objLunchTime, dest)
        End Function

        ''' <summary>
        ''' Overtime follows the identical pattern, with the caller's dest used only by the V66
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            ' V30 overtime parameter built from source by the first stage.
            Dim objOverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            'V2→V3
            objOverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            'V3→V4
            Return V30toV66.Admin.CWeeklyTimer.ConvertOverTime(objOverTime, dest)
        End Function

    End Class
End Namespace
