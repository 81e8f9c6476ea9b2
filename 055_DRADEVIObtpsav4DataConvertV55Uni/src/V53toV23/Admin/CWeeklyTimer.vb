' Converts weekly timer settings from the V53 data model down to V23 by chaining two converters:
' first V53 to V30 in this assembly, then V30 to V23 in the V30 conversion library. Every method
' builds the intermediate V30 object from the source before it touches the V23 destination, so a
' V53 type never reaches the V23 converter. The item, lunch time and overtime converters take the
' destination ByRef and create it when it is Nothing. The list converter returns whatever
' collection the V30 to V23 step produces.
Imports System.Xml.Serialization

Namespace V53toV23.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim val30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' val30 starts as Nothing, so the V53 to V30 step gets no existing object and only its
            ' return value is used.
            val30 = V53toV30.Admin.CWeeklyTimer.ConvertItem(source, val30)
            ' Because dest is ByRef, a caller that passed Nothing gets the newly created object
            ' back in its own variable as well as in the return value.
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(val30, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The V30 collection lives only for this call; it is handed straight to the V30 to V23
            ' list converter and never returned.
            Dim val30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(val30)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim val30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            val30 = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, val30)
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(val30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim val30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            val30 = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, val30)
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(val30, dest)
        End Function
    End Class
End Namespace
