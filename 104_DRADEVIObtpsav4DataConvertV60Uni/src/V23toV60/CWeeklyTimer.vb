' Converts weekly timer settings from v2.3 to v6.0, including the setting collection, lunch time
' and over time parts. Each method hands its input to the matching V23toV30 Admin CWeeklyTimer
' converter. It then passes the v3.0 result to the matching V30toV60 converter and returns that
' result. Methods that take a dest forward it only to the second hop, and the first hop always
' starts from Nothing. No state is shared between calls.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV60.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV60
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V23toV60
    Namespace Admin
        Public Class CWeeklyTimer

#Region "Move Function"

            ''' <summary>
            ''' The whole weekly timer goes through both hops; dest is forwarded only to the
            ''' V30toV60 converter.
            ''' </summary>
            Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V60.Device.AdminSetting.Permanent.CWeeklyTimer) As V60.Device.AdminSetting.Permanent.CWeeklyTimer

                Dim oldsource As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
                Dim oldDest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
                Dim oldTarget As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

                oldsource = source
                oldDest = V23toV30.Admin.CWeeklyTimer.ConvertItem(oldsource, oldTarget)
                Return V30toV60.Admin.CWeeklyTimer.ConvertItem(oldDest, dest)
            End Function

            ''' <summary>
            ''' Converts a whole timer setting collection with no destination argument, so the
            ''' returned collection is the one the V30toV60 stage builds.
            ''' </summary>
            Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                         As V60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                ' Holds the v3.0 collection produced from source.
                Dim v23ConvertSetting As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V23toV30.Admin.CWeeklyTimer.ConvertList(source)
                Dim v60ConvertSetting As V60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV60.Admin.CWeeklyTimer.ConvertList(v23ConvertSetting)

                Return v60ConvertSetting
            End Function

            ''' <summary>
            ''' Converts only the lunch time part, with a Nothing v3.0 destination and the caller's
            ''' dest for v6.0.
            ''' </summary>
            Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V60.Device.AdminSetting.Permanent.Parameter.CLunchTime
                Dim v23LunchTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
                Dim v30LunchTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
                Dim v30LunchTimeDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
                v23LunchTime = source
                v30LunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23LunchTime, v30LunchTimeDest)
                Return V30toV60.Admin.CWeeklyTimer.ConvertLunchTime(v30LunchTime, dest)
            End Function

            ''' <summary>
            ''' Converts only the over time part, in the same way as ConvertLunchTime.
            ''' </summary>
            Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V60.Device.AdminSetting.Permanent.Parameter.COverTime) As V60.Device.AdminSetting.Permanent.Parameter.COverTime
                Dim v23OverTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
                Dim v30OverTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
                Dim v30OverTimeDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
                v23OverTime = source
                v30OverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23OverTime, v30OverTimeDest)
                Return V30toV60.Admin.CWeeklyTimer.ConvertOverTime(v30OverTime, dest)
            End Function
#End Region

        End Class
    End Namespace
End Namespace
