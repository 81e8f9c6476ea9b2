' Converts weekly timer settings, their setting lists, lunch time, and overtime from V20 to V50.
' Each method chains three converters in a fixed order: V20 to V23, V23 to V30, then V30 to V50.
' The two intermediate objects stay local and are created with no destination. Only the V50 stage
' sees the caller's dest, and the list conversion uses no destination at all.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace V20toV50.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert Data
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Data after converting</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' The V23 timer is produced without a destination, so it depends only on the V20
            ' source.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(sourceV20, Nothing)
            ' The V30 step likewise gets Nothing as its destination and reads only the V23 result;
            ' the order V23 then V30 is required because each converter accepts only the previous
            ' model.
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(V23, Nothing)
            ' The caller's dest is handed over only here, and the returned V50 timer is passed
            ' back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(V30, dest)
        End Function

        ''' <summary>
        ''' Convert CWeeklyTimerSetting to V50
        ''' </summary>
        ''' <param name="source">List of weekly timer setting before conversion</param>
        ''' <returns>List of weekly timer setting</returns>
        Public Shared Function ConvertList(ByVal source As CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The nesting evaluates V20 to V23 first, then V23 to V30, and keeps only the V30
            ' collection.
            v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            ' The V50 collection comes entirely from the V30 intermediate; no existing collection
            ' is filled.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(v30)
        End Function

        ''' <summary>
        ''' Convert CLunchTime to V50
        ''' </summary>
        ''' <param name="source">Lunch time before conversion</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Lunch time</returns>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            ' Lunch time uses the CWeeklyTimer converters of each library, beginning with V23 and
            ' no destination.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(sourceV20, Nothing)
            ' The V30 lunch time is built only from the V23 value.
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V23, Nothing)
            ' Only this final stage can write into the caller's dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(V30, dest)
        End Function

        ''' <summary>
        ''' Convert COverTime to V50
        ''' </summary>
        ''' <param name="source">Overtime before conversion</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Overtime</returns>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            ' Overtime follows the same three-stage order as lunch time, starting from V23 with no
            ' destination.
            Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(sourceV20, Nothing)
            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V23, Nothing)
            ' The intermediate V30 overtime and the caller's dest meet only in this V50
            ' conversion.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(V30, dest)
        End Function
    End Class
End Namespace
