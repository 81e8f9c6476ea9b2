' Converts V2.0 weekly timer settings and their parameter objects (the setting collection, lunch
' time and overtime) to V3.22 along the fixed chain V2.0 to V2.3, V2.3 to V4.0, V4.0 to V3.22. At
' each hop a method calls the same-named method on the matching converter class. Methods that take
' dest pass it only to the last hop. ConvertList has no destination and returns the final hop's
' result.
Namespace V20toV322.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.22データオブジェクト</param>
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                 As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer


        ' The two Nothing arguments let each intermediate hop produce its own object;
        ' objDataObjectV30 has the V3.22 type despite its name.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objDataObjectV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objDataObjectV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

        ' The V4.0 hop is required because the final V40toV322 converter accepts only V4.0
        ' objects.
        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(objDataObjectV23, Nothing)

        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(objDataObjectV40, dest)

        Return objDataObjectV30

    End Function

    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    Public Overloads Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
     v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The setting collection passes through the hops as a whole, with no start index or
        ' destination collection, unlike the MoveCollection methods.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objDataObjectV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objDataObjectV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)

        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(objDataObjectV23)

        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(objDataObjectV40)

        Return objDataObjectV30

    End Function

    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.22データオブジェクト</param>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                 ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                 As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime


        ' Lunch time is converted on its own through ConvertLunchTime on the CWeeklyTimer
        ' converter of each hop, so it can be handled apart from a whole weekly timer.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objDataObjectV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objDataObjectV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(objDataObjectV23, Nothing)

        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(objDataObjectV40, dest)

        Return objDataObjectV30

    End Function

    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.22データオブジェクト</param>
    Public Overloads Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                 ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                 As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime


        ' Overtime follows the same chain as lunch time, with dest passed only to the final
        ' V40toV322 call.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objDataObjectV40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objDataObjectV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(objDataObjectV23, Nothing)

        ' What is returned is the final converter's return value, which the caller can use whether
        ' or not dest was filled in place.
        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(objDataObjectV40, dest)

        Return objDataObjectV30

    End Function

End Class
End Namespace
