' Converts weekly timer settings and their parts (the timer setting collection, lunch time and
' overtime) from V23 to V322. Every method follows the same pipeline: the V23 object goes through
' the V23toV40 converter of the same name, and the V40 result is handed to the V40toV322
' converter, whose output is returned. The V40 objects are temporaries local to each call and the
' methods share nothing, so they can be called independently and in any order.
Namespace V23toV322.Admin

Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As _
        DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
        Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4. _
        DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting. _
        Permanent.CWeeklyTimer

        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
            Permanent.CWeeklyTimer = source
        ' Passing Nothing as the first hop's destination means the V40 intermediate comes solely
        ' from that hop's return value. The caller's dest is used only in the second hop.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            AdminSetting.Permanent.CWeeklyTimer = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            AdminSetting.Permanent.CWeeklyTimer = V23toV40.Admin. _
            CWeeklyTimer.ConvertItem(sv, desttmp)
        ' dest is forwarded as received to the second hop, and the value returned from this method
        ' is the V322 object that hop produced.
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            AdminSetting.Permanent.CWeeklyTimer = V40toV322.Admin. _
               CWeeklyTimer.ConvertItem(result, dest)
    
        Return returnValue


    End Function

    Public Shared Function ConvertList(ByVal source As _
        DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
        Permanent.Parameter.CWeeklyTimerSettingCollection) As _
        DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting. _
        Permanent.Parameter.CWeeklyTimerSettingCollection



        ' The collection form has no destination argument. The whole V40 collection is built
        ' before the V322 conversion starts, so the second hop sees the list only in its V40 form.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
           V23toV40.Admin.CWeeklyTimer.ConvertList(source)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            V40toV322.Admin.CWeeklyTimer.ConvertList(result)

        Return returnValue

    End Function
    Public Shared Function ConvertLunchTime(ByVal source As _
      DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent. _
      Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322. _
      Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt. _
      psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
            Permanent.Parameter.CLunchTime = source
        ' This uses the same two-hop pattern as ConvertItem, but lunch time is converted by the
        ' lunch-time methods of both stages rather than by the whole-timer ones.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
              AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            AdminSetting.Permanent.Parameter.CLunchTime = V23toV40.Admin. _
            CWeeklyTimer.ConvertLunchTime(sv, desttmp)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322. _
           Device.AdminSetting.Permanent.Parameter.CLunchTime = V40toV322. _
           Admin.CWeeklyTimer.ConvertLunchTime(result, dest)

        Return returnValue

    End Function

    Public Shared Function ConvertOverTime(ByVal source As _
        DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
        Permanent.Parameter.COverTime, ByRef dest As DRADEVIO. _
        bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent. _
        Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322. _
        Device.AdminSetting.Permanent.Parameter.COverTime


        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
            Permanent.Parameter.COverTime = source
        ' Overtime goes through the overtime-specific methods of both stages. The V40 destination
        ' starts as Nothing, exactly as in the other methods.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
        AdminSetting.Permanent.Parameter.COverTime = Nothing

        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            AdminSetting.Permanent.Parameter.COverTime = V23toV40.Admin. _
            CWeeklyTimer.ConvertOverTime(sv, desttmp)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
           AdminSetting.Permanent.Parameter.COverTime = V40toV322.Admin. _
           CWeeklyTimer.ConvertOverTime(result, dest)

        Return returnValue

    End Function

End Class

End Namespace
