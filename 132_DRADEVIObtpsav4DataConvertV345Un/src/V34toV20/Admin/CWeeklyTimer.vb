' Converts V34 weekly timer settings, their setting lists, lunch times and overtimes to V20
' through the V34-to-V30, V30-to-V23 and V23-to-V20 converters, in that order. The single-object
' methods differ from the list method. They first convert to a V23 object, then make sure a V20
' target exists before the last step. That way the last step always receives an instance, and a
' target created here is written back through the caller's ByRef argument.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity

Namespace V34toV20.Admin
	Public Class CWeeklyTimer
		'--------- for CWeeklyTimer
		''' <summary>
		''' Convert V34 CWeeklyTimer to V20CWeeklyTimer
		''' </summary>
		Public Shared Function ConvertItem(source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Both inner steps receive Nothing, so this V23 object is newly built and not shared
            ' with the caller.
            Dim converted As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    V30toV23.Admin.CWeeklyTimer.ConvertItem(
                            V34toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                            Nothing)

            ' Creating the target here, instead of leaving it to the last step, means a caller
            ' passing Nothing gets the new object back through its ByRef argument.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            ' The final step fills dest from the V23 object, and whatever it returns is passed
            ' straight back.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem( _
                        converted, _
                        dest)

		End Function

		'--------- for CWeeklyTimer 
		'(Items in Parameter namespace are converted in CWeeklyTimer)
		''' <summary>
		''' Convert V34 list of CWeeklyTimerSetting to v20 list
		''' </summary>
		Public Shared Function ConvertList(sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter. _
				CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' There is no target here; each stage returns a new collection.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                    V30toV23.Admin.CWeeklyTimer.ConvertList( _
                    V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

		End Function

        '--------- for CLunchTime
        ''' <summary>
        ''' Convert V34 CLunchTime to V20CLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time follows the same three steps as ConvertItem, using the ConvertLunchTime
            ' member of each step's CWeeklyTimer converter.
            Dim converted As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                        V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(
                            V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                            Nothing)

            ' Same create-before-last-step rule as ConvertItem.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime( _
                        converted, _
                        dest)

		End Function

        '--------- for COverTime
        ''' <summary>
        ''' Convert V34 COverTime to V20COverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime mirrors ConvertLunchTime, with ConvertOverTime at each step.
            Dim converted As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                            V30toV23.Admin.CWeeklyTimer.ConvertOverTime(
                                V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                                Nothing)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime( _
                        converted, _
                        dest)

		End Function

	End Class
End Namespace
