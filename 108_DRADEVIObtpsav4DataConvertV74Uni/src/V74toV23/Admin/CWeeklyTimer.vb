' Converts V74 weekly timer, lunch time and overtime settings to V23 through an intermediate V30
' object. Each item method first builds a fresh V30 object, then makes sure a V23 dest exists and
' passes both to the V30-to-V23 converter. Because dest is ByRef, a caller's Nothing variable is
' set to the newly created V23 object. ConvertList skips this step and chains the two list
' converters directly.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The V30 stage runs before dest is checked and always gets Nothing, so it returns an
        ' object of its own.
        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV74.UnityToUnity.V74toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Creating dest here means the V23 stage always receives an object, and the caller's
        ' variable receives this new instance.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Lists go straight through both stages, and no dest object is involved.
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV74.UnityToUnity.V74toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function

    ''' <summary>
    ''' Convert from DataObjectV74 to DataObjectV23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The V30 lunch time object is built fresh before the V23 dest is checked.
        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV74.UnityToUnity.V74toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' A missing V23 lunch time is created here, so the V23 stage never receives Nothing as its
        ' target.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
    End Function

    ''' <summary>
    ''' Convert from DataObjectV74 to DataObjectV23
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The V30 overtime object is built fresh before the V23 dest is checked.
        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV74.UnityToUnity.V74toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        If dest Is Nothing Then
            ' The caller's Nothing variable receives this new overtime object, because dest is
            ' ByRef.
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
    End Function
End Class
End Namespace
