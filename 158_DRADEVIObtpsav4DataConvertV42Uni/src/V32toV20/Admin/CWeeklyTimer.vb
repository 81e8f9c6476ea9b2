' Converts V32 weekly timer settings, their setting list, and the lunch-time and overtime values
' to V20 by chaining the V32 to V30, V30 to V23 and V23 to V20 converters. The item-level methods
' differ from a plain chain in one way: they create the V20 destination themselves when the caller
' passes Nothing. The last converter therefore always receives an object, and through ByRef the
' caller's variable receives it too.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V32toV20.Admin
	Public Class CWeeklyTimer
		'=========================================================
		'機能：Convert文を判定して実行する
		'引数：source	変換元オブジェクト
		'		 dest	変換先オブジェクト
		'戻値：変換先オブジェクト 
		'=========================================================
		Public Shared Function ConvertItem( _
			source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
			ByRef dest As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer) _
		  As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer
			Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

			' The two earlier steps get Nothing as destination, so the V30 and V23 objects are new
			' and are dropped after this call.
			destV23 = V30toV23.Admin.CWeeklyTimer.ConvertItem( _
						 V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
						 Nothing)

			' Creating dest here means the V23 to V20 step always writes into a real object.
			' Because dest is ByRef, a caller passing a Nothing variable gets the new timer back
			' in it as well as in the return value.
			If dest Is Nothing Then _
			  dest = New DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer

			Return ConvertV23.V23toV20.Admin.CWeeklyTimer.ConvertItem( _
					  destV23, dest)
		End Function
		Public Shared Function ConvertList( _
			sourceList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
		  As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim destListV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Lists have no destination parameter, so each call returns a new V20 collection built
			' from the V23 one.
			destListV23 = V30toV23.Admin.CWeeklyTimer.ConvertList( _
					 V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

			Return ConvertV23.V23toV20.Admin.CWeeklyTimer.ConvertList(destListV23)
		End Function
		Public Shared Function ConvertLunchTime( _
			source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
			ByRef dest As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
		   As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

			destV23 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
						 V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
						 Nothing)

			' Same Nothing handling as in ConvertItem, here for the lunch-time setting;
			' ConvertOverTime below repeats it for the overtime setting.
			If dest Is Nothing Then _
			  dest = New DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime

			Return ConvertV23.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime( _
					  destV23, dest)
		End Function

		Public Shared Function ConvertOverTime( _
			source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
			ByRef dest As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime) _
		   As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

			destV23 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
						 V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
						 Nothing)

			If dest Is Nothing Then _
			  dest = New DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime

			Return ConvertV23.V23toV20.Admin.CWeeklyTimer.ConvertOverTime( _
					  destV23, dest)
		End Function
	End Class
End Namespace
