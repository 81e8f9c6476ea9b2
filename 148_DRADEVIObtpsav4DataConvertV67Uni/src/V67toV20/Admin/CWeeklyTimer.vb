' Converts the weekly timer setting and its parts (setting list, lunch time, overtime) from the
' V67 model to the V20 model. Each value runs through the V67toV30, V30toV23 and V23toV20
' converters in that order. The item-level methods pass Nothing as destination to the two
' intermediate stages. They hand the caller's dest only to the final stage, creating it first when
' it is Nothing. No state is held between calls.
Namespace V67toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer _
           , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
           ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30, Nothing)
            ' dest is ByRef, so a caller that passed Nothing gets the newly created V20 timer back
            ' in its own variable as well as through the return value.
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23, dest)

        End Function
        ''' <summary>
        ''' Converts the whole collection at once and takes no destination, so the result is
        ''' whatever the V23toV20 ConvertList returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30, Nothing)
            ' Same creation step as in ConvertItem, so the last stage always receives a lunch time
            ' object rather than Nothing.
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23, dest)

        End Function


        ''' <summary>
        ''' Follows the same three-stage path as ConvertLunchTime. dest gets the same treatment:
        ''' created when it is Nothing, handed only to the last stage, and visible to the caller
        ''' through ByRef.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim v30 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Dim v23 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30, Nothing)
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23, dest)

        End Function


    End Class
End Namespace
