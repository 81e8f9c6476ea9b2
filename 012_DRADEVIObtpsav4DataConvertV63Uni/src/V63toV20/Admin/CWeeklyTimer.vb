' Converts weekly timer settings and their parts (the setting list, lunch time and overtime) from
' the V63 model to V20. Each method runs the V63-to-V30 and V30-to-V23 converters to get a V23
' object, then passes it to the matching V23-to-V20 method. The item-style methods make sure a V20
' destination exists before that last call. ConvertList takes no caller-supplied destination at
' any stage.
Namespace V63toV20.Admin
    '''<summary>
    '''CWeeklyTimer Conversion
    '''</summary>
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objectV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is the destination for both inner stages, so the caller can neither supply
            ' nor see the intermediate V30 and V23 objects.
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(V4.DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Creating the V20 object before the last stage means the final converter always gets
            ' a non-null destination. Because dest is ByRef, a caller who passed Nothing has its
            ' variable set to this new instance.
            If dest Is Nothing Then dest = New V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objectV23, dest)
        End Function ' ConvertItem
        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objectV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objectV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each stage's return value feeds the next, with no destination argument anywhere in
            ' the chain.
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(objectV30)
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(objectV23)
        End Function ' ConvertList
        Public Shared Function ConvertLunchTime(ByVal source As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objectV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V4.DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' Same null guard as ConvertItem, applied to the lunch time part.
            If dest Is Nothing Then dest = New V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objectV23, dest)
        End Function ' ConvertLunchTime
        Public Shared Function ConvertOverTime(ByVal source As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objectV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V4.DataConvertV63.UnityToUnity.V63toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' Same null guard again for the overtime part, so the final overtime converter also
            ' never receives Nothing.
            If dest Is Nothing Then dest = New V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objectV23, dest)
        End Function ' ConvertOverTime
    End Class
End Namespace
