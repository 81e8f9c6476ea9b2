' Converts V53 weekly timer settings, including lunch time and overtime, to the V20 form by
' chaining the V53-to-V30, V30-to-V23 and V23-to-V20 converters. ConvertItem, ConvertLunchTime and
' ConvertOverTime share one pattern. They run the first two steps into a local V23 object, create
' the V20 destination when the caller passes Nothing, and then run the final step into it, so that
' step always gets a destination object. ConvertList chains the three list converters directly.
Imports DRADEVIO.bt.psa.v2

Namespace V53toV20.Admin

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim ConvertObj1 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim ConvertObj2 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' ConvertObj1 is still Nothing here, so the V30-to-V23 step receives no destination
            ' object of its own. Its result is held in ConvertObj2.
            ConvertObj2 = DataConvertV70.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                    DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), ConvertObj1)

            ' Because dest is ByRef, a caller that passed Nothing also gets the newly created
            ' object back through that argument.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(ConvertObj2, dest)

        End Function

        ''' <summary>
        ''' No destination is involved here; each step's list output becomes the next step's input.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                    DataConvertV70.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                     DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

        ''' <summary>
        ''' Lunch time follows the same two-stage pattern as ConvertItem, using the lunch time
        ''' converters of each step.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim ConvertObj1 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim ConvertObj2 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ConvertObj2 = DataConvertV70.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                    DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), ConvertObj1)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(ConvertObj2, dest)

        End Function

        ''' <summary>
        ''' Overtime follows the same pattern, using the overtime converters of each step.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ConvertObj1 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim ConvertObj2 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ConvertObj2 = DataConvertV70.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                    DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), ConvertObj1)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(ConvertObj2, dest)

        End Function


    End Class
End Namespace
