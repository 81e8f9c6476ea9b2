' Converts weekly timer items, timer-setting lists, and lunch-time and overtime parameters from
' the 5.2.1 model to the 2.0 model. Each one goes through three converters in a fixed order: 5.2.1
' to 3.0, then 3.0 to 2.3, then 2.3 to 2.0. Each method feeds one stage's result straight into the
' next stage, and the class keeps no state between calls. Only the last stage receives the
' caller's destination object. The earlier stages are handed Nothing, so they never write into the
' caller's object.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObject
Imports D30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DV20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports PParam23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports PParam20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace V521toV20.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DV20.CWeeklyTimer) As DV20.CWeeklyTimer

            ' This is still Nothing when it is passed to the 3.0 to 2.3 converter as its target.
            ' That stage therefore has no object to fill, and only its return value carries on
            ' down the chain.
            Dim item23 As DV23.CWeeklyTimer = Nothing

            '' 5.2.1 -> 3.0 
            Dim item30 As D30.CWeeklyTimer = bt.psa.v4.DataConvertV521.UnityToUnity.V521toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            '' 3.0 -> 2.3
            item23 = bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(item30, item23)

            '' 2.3 -> 2.0 
            If (dest Is Nothing) Then
                ' dest is ByRef, so a missing target is replaced here and the new object also
                ' appears in the caller's variable. The final stage therefore always gets a
                ' destination that is not Nothing.
                dest = New DV20.CWeeklyTimer
            End If
            Dim item20 As DV20.CWeeklyTimer = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(item23, dest)

            Return item20

        End Function


        ''' <summary>
        ''' Works on a whole collection. Each stage takes only the previous collection and returns
        ''' the next one, so there is no caller-supplied destination and the returned 2.0 collection
        ''' is the only result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As PParam20.CWeeklyTimerSettingCollection
            '' 5.2.1 -> 3.0
            Dim list30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV521.UnityToUnity.V521toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            '' 3.0 -> 2.3
            Dim list23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(list30)

            '' 2.3 -> 2.0 
            Dim list20 As PParam20.CWeeklyTimerSettingCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(list23)
            Return list20
        End Function


        ''' <summary>
        ''' Runs the same three-stage chain as ConvertItem on the lunch-time parameter. dest is
        ''' created here when Nothing, before the last stage runs, and the caller sees that new
        ''' object through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As PParam20.CLunchTime) As PParam20.CLunchTime
            Dim item23 As PParam23.CLunchTime = Nothing

            '' 5.2.1 -> 3.0
            Dim item30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV521.UnityToUnity.V521toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            '' 3.0 -> 2.3
            item23 = v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(item30, item23)
            '' 2.3 -> 2.0 
            If (dest Is Nothing) Then
                dest = New PParam20.CLunchTime
            End If
            Dim item20 As PParam20.CLunchTime = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(item23, dest)

            Return item20

        End Function


        ''' <summary>
        ''' Runs the same chain for the overtime parameter, with the same rule: a Nothing dest is
        ''' replaced by a new 2.0 object before the 2.3 to 2.0 stage fills it.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As PParam20.COverTime) As PParam20.COverTime
            Dim item23 As PParam23.COverTime = Nothing

            '' 5.2.1 -> 3.0
            Dim item30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV521.UnityToUnity.V521toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            '' 3.0 -> 2.3
            item23 = v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(item30, item23)
            '' 2.3 -> 2.0 
            If (dest Is Nothing) Then
                dest = New PParam20.COverTime
            End If
            Dim item20 As PParam20.COverTime = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(item23, dest)

            Return item20

        End Function

    End Class
End Namespace
