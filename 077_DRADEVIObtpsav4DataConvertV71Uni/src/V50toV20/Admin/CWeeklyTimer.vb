' Converts V50 weekly-timer settings, including the timer-setting list and the lunch-time and
' overtime parts, down to the V20 form. Each function passes its input through the V50 to V30 and
' V30 to V23 converters, asking for new intermediates, and then hands the V23 result to the
' matching V23 to V20 converter. The item-level functions create the V20 dest before that last
' step when the caller supplied none. Because dest is ByRef, the caller's variable then holds the
' new object too.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V50toV20.Admin


    ''' <summary>
    ''' The four functions are independent of each other, so any one of them can be called alone.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Convert <WeeklyTimer>"
        ''' <summary>
        ''' Convert 'WeeklyTimer' class (50 to 30 to 20)
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Dest object</param>
        ''' <returns>ConvertClass WeeklyTimer object</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            '50 -> 30
            Dim param30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV71.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            '30 -> 23
            Dim param23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(param30, Nothing)

            '23 -> 20
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The final converter receives a dest that is not Nothing, because one was created
            ' just above when missing; its return value is passed straight back.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(param23, dest)

        End Function
#End Region

#Region "Convert <WeeklyTimerSettingCollection>"
        ''' <summary>
        ''' Convert WeeklyTimerSetting list (50 to 30 to 20)
        ''' </summary>
        ''' <param name="sourceList">List from source object</param>
        ''' <returns>ConvertClass List</returns>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Unlike the item functions, the list conversion takes no dest, and the result of the
            ' V23 to V20 list converter is returned directly.
            Dim param23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim param30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            '50 -> 30
            param30 = v4.DataConvertV71.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            '30 -> 23
            param23 = v4.DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(param30)

            '23 -> 20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(param23)

        End Function
#End Region

#Region "Convert <LunchTime>"
        ''' <summary>
        ''' Convert 'LunchTime' class (50 to 30 to 20)
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Dest object</param>
        ''' <returns>ConvertClass LunchTime object</returns>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '50 -> 30
            Dim param30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV71.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            '30 -> 23
            Dim param23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(param30, Nothing)

            '23 -> 20
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The dest check comes after both intermediate conversions, so if either of them
            ' throws, the caller's Nothing variable is left unchanged.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(param23, dest)

        End Function
#End Region

#Region "Convert <OverTime>"
        ''' <summary>
        ''' Convert 'OverTime' class (50 to 30 to 20)
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Dest object</param>
        ''' <returns>ConvertClass OverTime object</returns>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            '50 -> 30
            Dim param30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV71.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            '30 -> 23
            Dim param23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV71.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(param30, Nothing)

            '23 -> 20
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same chain and dest handling as lunch time, calling the
            ' ConvertOverTime member of each stage's converter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(param23, dest)

        End Function
#End Region

    End Class
End Namespace
