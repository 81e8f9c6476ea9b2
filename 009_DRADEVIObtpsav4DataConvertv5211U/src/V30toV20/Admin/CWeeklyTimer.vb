' Converts version 3.0 weekly timer settings, including the setting list and the lunch-time and
' overtime parameters, to version 2.0. Each one goes through an intermediate version 2.3 object
' made by the V30toV23 converter, which the V23toV20 converter then turns into the result. For the
' three single-object conversions, a missing destination is created here before the second stage.
' That stage therefore always receives a non-null dest. Because dest is ByRef, the caller's
' variable ends up pointing at that new object.
Namespace V30toV20.Admin
    Public Class CWeeklyTimer
        '   Convert Weekly Timer Item
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim wtos As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            wtos = v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Allocating here means a caller that passed Nothing finds the new object in its own
            ' dest variable, whatever the second stage returns.
            If (dest Is Nothing) Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(wtos, dest)

        End Function
        ''' <summary>
        ''' The setting list has no destination argument, so the intermediate version 2.3 list is
        ''' handed straight to the version 2.0 ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
             v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim ltos As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ltos = v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If (dest Is Nothing) Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(ltos, dest)

        End Function
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim otos As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            otos = v4.DataConvertv5211.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Same null-destination handling as the weekly timer item and the lunch-time
            ' conversion above.
            If (dest Is Nothing) Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(otos, dest)

        End Function
    End Class
End Namespace
