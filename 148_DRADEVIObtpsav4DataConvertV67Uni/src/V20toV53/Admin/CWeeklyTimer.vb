' Converts weekly timer settings from V20 to V53: the timer itself, its setting list, the lunch
' time and the overtime. Each method runs the V20toV23 and V23toV30 converters of the same name,
' then the V30toV53 one, and passes the caller's dest only to that last step. ConvertList takes no
' destination and returns the collection built by the chain.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV53.Admin
	Public Class CWeeklyTimer

		Public Shared Function ConvertItem(source As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim V30Object As New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The result of the two-hop chain is assigned to V30Object, so the V30toV53 step
            ' receives the chained conversion.
            V30Object = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV67.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(V30Object, dest)


		End Function

		Public Shared Function ConvertList(source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection is converted innermost first: V20toV23, then V23toV30, then
            ' V30toV53.
            Return DataConvertV67.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))


		End Function
		Public Shared Function ConvertLunchTime(source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim V30Object As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch time uses Nothing as its destination at both intermediate hops.
            V30Object = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' Only this step receives the caller's dest.
            Return DataConvertV67.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(V30Object, dest)


		End Function
		Public Shared Function ConvertOverTime(source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim V30Object As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime follows the same two-hop path as the lunch time.
            V30Object = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' The result of the V30toV53 step is returned without change.
            Return DataConvertV67.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(V30Object, dest)


		End Function
	End Class

End Namespace
