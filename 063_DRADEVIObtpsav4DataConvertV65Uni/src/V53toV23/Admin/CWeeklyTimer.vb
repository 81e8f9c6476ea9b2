' Converts V53 weekly-timer settings, timer lists, lunch times and overtime to V23. Each goes
' through this library's V53-to-V30 step and then the v3 library's V30-to-V23 step. The three item
' methods create a V23 destination when the caller passes Nothing, and because dest is ByRef the
' caller then holds that new object. ConvertList returns a new collection instead.
Namespace V53toV23.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                     ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim oTimerV20 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' oTimerV23 is the Nothing destination for the V53-to-V30 step. The result carried forward
        ' is the return value held in oTimerV20.
        Dim oTimerV23 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        oTimerV20 = DataConvertV65.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, oTimerV23)
        ' A Nothing dest is replaced with a new V23 timer before the last stage, so that stage
        ' always gets an object. An existing dest is passed through as is.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(oTimerV20, dest)

    End Function

    ''' <summary>
    ''' Needs no destination: the V30 collection is built first, then converted into a new V23
    ''' collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                        As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim oTimerCollectionV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        oTimerCollectionV30 = DataConvertV65.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(oTimerCollectionV30)

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim oTimeV20 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim oTimeV23 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        oTimeV20 = DataConvertV65.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, oTimeV23)
        ' Same guard as ConvertItem. The new CLunchTime is stored in the caller's ByRef variable
        ' before the last stage runs.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(oTimeV20, dest)

    End Function

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim oTimeV20 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim oTimeV23 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        oTimeV20 = DataConvertV65.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, oTimeV23)
        ' Same guard again. A Nothing dest becomes a new COverTime before the V30-to-V23 stage.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(oTimeV20, dest)

    End Function

End Class
End Namespace
