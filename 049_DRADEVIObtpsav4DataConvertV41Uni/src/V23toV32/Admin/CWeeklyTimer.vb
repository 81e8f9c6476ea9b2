' Converts weekly timer settings and their parameter objects from V23 to V32 in two hops, V23 to
' V30 and then V30 to V32. Each method hands both hops to the same-named method of the V23toV30
' and V30toV32 CWeeklyTimer classes. The class keeps no state, so its methods need no call order.
Namespace V23toV32.Admin

	Public Class CWeeklyTimer
#Region "[Interface]"

		''' <summary>
		''' The V30 hop gets Nothing as its target, and only dest is passed on to the final hop.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
			Return V30toV32.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
		End Function

		''' <summary>
		''' The list path takes no destination: the V30 collection from the first hop goes straight
		''' to V30toV32.ConvertList, and that result is returned.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Return V30toV32.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(source))
		End Function

		''' <summary>
		''' Same two-hop pattern as ConvertItem, with Nothing as the intermediate target and dest
		''' given only to the V30toV32 step.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Return V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
		End Function
		''' <summary>
		''' Like ConvertLunchTime, this builds no V32 values itself and relies fully on the two
		''' CWeeklyTimer converters.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
			Return V30toV32.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
		End Function

#End Region
	End Class

End Namespace
