Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V30toV20.Admin

''' <summary>
''' Provides methods to convert CWeeklyTimer data objects to V2.0 format.
''' </summary>
Public Class CWeeklyTimer

#Region "CWeeklyTimer-Data"
    ''' <summary>
    ''' Converts the data from V3.0 to V2.0 format of a single CWeeklyTimer item.
    ''' </summary>
    ''' <param name="source">The V3.0 item to convert</param>
    ''' <param name="dest">The converted V2.0 item.</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As device.AdminSetting.Permanent.CWeeklyTimer) As device.AdminSetting.Permanent.CWeeklyTimer
        ' destParam holds the V2.3 intermediate and tempParam the V2.0 result, the reverse of what
        ' the names suggest.
        Dim destParam As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim tempParam As device.AdminSetting.Permanent.CWeeklyTimer

        destParam = V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' A missing dest is replaced before the second step, so the V2.3-to-V2.0 converter always
        ' receives an object to fill. Because dest is ByRef, the caller's variable then refers to
        ' this new instance.
        If dest Is Nothing Then
            dest = New Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        ' The converter's return value is what is returned, not dest, so callers should use the
        ' result.
        tempParam = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(destParam, dest)

        Return tempParam
    End Function
#End Region

#Region "ConvertTimerSettingList"
    ''' <summary>
    ''' Converts the data from V3.0 to V2.0 format of a single CWeeklyTimerSettingCollection item.
    ''' </summary>
    ''' <param name="sourceList">The V3.0 item to convert</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim tempParamCol As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Each stage builds and returns its own collection, and no destination collection is
        ' passed in.
        tempParamCol = V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tempParamCol)
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' Converts the data from V3.0 to V2.0 format of a single CLunchTime item.
    ''' </summary>
    ''' <param name="source">The V3.0 item to convert</param>
    ''' <param name="dest">The converted V2.0 item.</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As device.AdminSetting.Permanent.Parameter.CLunchTime) As device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim destParam As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim tempParam As device.AdminSetting.Permanent.Parameter.CLunchTime

        destParam = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' As in ConvertItem, a Nothing dest is replaced by a new CLunchTime, and the caller gets
        ' it back through ByRef.
        If dest Is Nothing Then
            dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        tempParam = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(destParam, dest)

        Return tempParam
    End Function
#End Region

#Region "ConvertOvertime"
    ''' <summary>
    ''' Converts the data from V3.0 to V2.0 format of a single COverTime item.
    ''' </summary>
    ''' <param name="source">The V3.0 item to convert</param>
    ''' <param name="dest">The converted V2.0 item.</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As device.AdminSetting.Permanent.Parameter.COverTime) As device.AdminSetting.Permanent.Parameter.COverTime
        Dim destParam As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim tempParam As device.AdminSetting.Permanent.Parameter.COverTime

        destParam = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' A Nothing dest is replaced by a new COverTime before the V2.3-to-V2.0 step, and the
        ' caller receives it through ByRef.
        If dest Is Nothing Then
            dest = New Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        tempParam = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(destParam, dest)

        Return tempParam
    End Function
#End Region

End Class
End Namespace
