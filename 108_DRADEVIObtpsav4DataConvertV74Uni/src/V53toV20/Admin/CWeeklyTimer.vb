' Converts weekly timer settings, their setting list, lunch time and overtime from the V53 data
' objects to the V2.0 ones. Each method runs the V53-to-V30 and V30-to-V23 converters, holds the
' V23 result, then hands it to the V23-to-V20 converter. The single-object methods create dest
' before that last step when the caller passes Nothing. Because dest is ByRef, the caller's
' variable then refers to the filled object.
Option Strict Off
Option Explicit On


Namespace V53toV20.Admin
	
	
	Public Class CWeeklyTimer
		
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			
			' Typed as the V2.3 data object, since it holds the output of the second stage and the
			' input to the last.
			Dim vo20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
			
			vo20 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
			
			' Creating dest here means the final converter always receives a target object and
			' never has to allocate one.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(vo20, dest)
		End Function
		
        ''' <summary>
        ''' The list form takes no destination, so each stage returns a new collection that feeds
        ''' the next.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
        DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                          DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList( _
                          sourceList)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim vo20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' The inner call gets Nothing as its target, so the V30 stage builds a fresh object.
            vo20 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            ' As in ConvertItem, the final step always gets a non-Nothing target.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(vo20, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim vo20 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            vo20 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            ' Overtime follows the same pattern, with dest created here before the last stage.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(vo20, dest)

        End Function
    End Class
End Namespace
