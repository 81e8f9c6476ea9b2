' Converts weekly timer settings, including the list of timer settings and the lunch-time and
' overtime parameters, from V30 objects to V20 objects. Each method converts the V30 input to V23
' with the V66 library's V30-to-V23 converter, passes that to the V23-to-V20 converter and returns
' its result. Unlike the sibling converters, the single-object methods create a V20 destination
' themselves when the caller passes Nothing, before the second step runs.
Namespace V30toV20.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' ?f?[?^?A?C?e?????ꏄ??
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The V30-to-V23 step runs before dest is checked, so if it throws, the caller's dest
            ' is left as it was.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the object created here is stored in the caller's variable,
            ' and the V23-to-V20 step never receives Nothing as its destination. For example, a
            ' call with dest = Nothing leaves dest pointing at a new V20 timer after it returns.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(sourceV23, dest)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e??????ϊ?(??)
        ''' </summary>
        ''' <param name="sourceList">??l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The timer setting collection has no destination argument, so there is no
            ' empty-destination check, and the returned collection comes from the V23-to-V20 step.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(sourceV23)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e??????ϊ?(?I?h)
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same rule as ConvertItem: a Nothing dest is replaced by a new V20 lunch-time object
            ' that the caller sees.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(sourceV23, dest)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e??????ϊ?(?I?o)
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Same rule for overtime: a Nothing dest in the caller is replaced with a new V20
            ' object before the second step.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(sourceV23, dest)

        End Function

    End Class

End Namespace
