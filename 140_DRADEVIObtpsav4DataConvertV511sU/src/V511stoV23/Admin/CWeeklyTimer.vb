' Converts weekly-timer admin settings from V511s data objects down to V23 in two hops. Each
' method first turns the V511s object into its V30 counterpart through CDataConvertV511s. It then
' hands that V30 object to CDataV23toV30 to produce the V23 result. The first hop is always given
' Nothing as its destination, so the V30 intermediate is whatever that converter returns. The
' item, lunch-time and overtime methods make sure a V23 destination exists before the second hop,
' and none of them maps a field itself.
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDataV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV23.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new V23 weekly timer, and the
        ''' caller's variable holds that instance after the call. The returned value is whatever the
        ''' second hop returns.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CDataContextV511s.Device.AdminSetting.Permanent.CWeeklyTimer _
                                            , ByRef dest As CDataContextV23.Device.AdminSetting.Permanent.CWeeklyTimer) As CDataContextV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim V30_Source As CDataContextV30.Device.AdminSetting.Permanent.CWeeklyTimer = CDataConvertV511s.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            If dest Is Nothing Then
                dest = New CDataContextV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Dim V23_Dest As CDataContextV23.Device.AdminSetting.Permanent.CWeeklyTimer = CDataV23toV30.Admin.CWeeklyTimer.ConvertItem(V30_Source, dest)
            Return V23_Dest
        End Function

        ''' <summary>
        ''' Unlike the item methods, there is no destination to prepare here, and the V23 collection
        ''' comes entirely from the second hop.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CDataContextV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CDataContextV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim V30_Source As CDataContextV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = CDataConvertV511s.Admin.CWeeklyTimer.ConvertList(sourceList)
            Dim V23_Dest As CDataContextV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = CDataV23toV30.Admin.CWeeklyTimer.ConvertList(V30_Source)
            Return V23_Dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertItem: a Nothing dest is created here, so the second hop always
        ''' receives an object. ConvertOverTime below does the same.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CDataContextV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CDataContextV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As CDataContextV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim V30_Source As CDataContextV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = CDataConvertV511s.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If dest Is Nothing Then
                dest = New CDataContextV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Dim V23_Dest As CDataContextV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = CDataV23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V30_Source, dest)
            Return V23_Dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As CDataContextV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As CDataContextV23.Device.AdminSetting.Permanent.Parameter.COverTime) As CDataContextV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim V30_Source As CDataContextV30.Device.AdminSetting.Permanent.Parameter.COverTime = CDataConvertV511s.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then
                dest = New CDataContextV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Dim V23_Dest As CDataContextV23.Device.AdminSetting.Permanent.Parameter.COverTime = CDataV23toV30.Admin.CWeeklyTimer.ConvertOverTime(V30_Source, dest)
            Return V23_Dest
        End Function

    End Class

End Namespace
