' Converts the permanent weekly-timer admin settings from V322 to V401. Every method forwards its
' arguments unchanged to the CWeeklyTimer class under
' DataConvertV401.UnityToUnity.V322toV401.Admin. ConvertItem handles the whole timer object, and
' ConvertList handles the collection of timer settings. The lunch-time and over-time converters
' handle the nested parameter objects. No state is shared between calls.
Namespace V322toV401.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' This method has no dest argument: the delegate produces and returns the V401 collection
        ''' itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' The ByRef dest allows the delegate to replace the caller's lunch-time object.
        ''' ConvertOverTime below uses the same pattern.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
