' Converts V23 weekly timer settings to V401 by delegating each part to the same-named method in
' DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer. The parts are the whole timer, its
' setting collection, and its lunch-time and overtime parameters. No V3.0 step appears, and the
' class keeps no state.
Namespace V23toV401.Admin
    ''' <summary>
    ''' The class carries no documentation header, unlike the classes around it. Its methods follow
    ''' the same pass-through pattern.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Converts a whole weekly timer, and the caller may supply an existing V401 object through
        ''' the ByRef dest.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The returned timer is exactly the library's result for this source and dest.
            Return DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' List項目変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole setting collection is converted in one call, and no destination collection
            ' is supplied here.
            Return DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertList(source)
        End Function


        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch-time parameter is converted on its own, with the caller's dest forwarded
            ' by reference.
            Return DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime parameter is converted on its own, and the library's return value is
            ' returned as is.
            Return DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
