' Converts version 4.0 IP filtering and weekly timer settings to version 2.3 by passing each value
' through the V40toV30 converter and then the V30toV23 converter. The first step always gets
' Nothing as its destination, and only the second step gets the caller's. When the caller passes
' Nothing, the weekly timer, lunch time and overtime item methods first create an empty v2.3
' destination. The IP filtering item method instead passes dest on exactly as given.
Namespace V40toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(source As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' No default object is made here, so a Nothing dest reaches the V30toV23 stage
            ' unchanged, unlike in the weekly timer methods below.
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V40toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return V30toV23.Admin.CIPFiltering.ConvertItem(temp, dest)
        End Function
        Public Shared Function ConvertList(sourceList As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' This takes one address-range object rather than a collection and involves no
            ' destination. The v3.0 object exists only between the two stages.
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = UnityToUnity.V40toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return V30toV23.Admin.CIPFiltering.ConvertList(temp)
        End Function
    End Class

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(source As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the new object also replaces the caller's Nothing variable.
            ' The caller therefore holds the same instance that is handed to the final stage.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(temp, dest)
        End Function
        Public Shared Function ConvertList(sourceList As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole collection is converted with no destination argument, and the v3.0
            ' collection serves only as a temporary between the two converters.
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return V30toV23.Admin.CWeeklyTimer.ConvertList(temp)
        End Function
        Public Shared Function ConvertLunchTime(source As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' As in ConvertItem, a Nothing dest is replaced by a new v2.3 lunch-time object. The
            ' V30toV23 stage therefore never gets Nothing, and the caller's variable points at
            ' that new object.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(temp, dest)
        End Function
        Public Shared Function ConvertOverTime(source As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' This applies the same default for overtime: the caller's Nothing variable becomes
            ' the new object that the final stage receives.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(temp, dest)
        End Function
    End Class
End Namespace
