' Converts v2 weekly timer settings into V53 objects. It handles the whole timer, its collection
' of weekly timer settings, and the lunch time and overtime parameter objects. Each method chains
' V20toV23, then V23toV30, then the matching V30toV53 CWeeklyTimer method in DataConvertV611. Only
' that last call gets the caller's destination. The methods share no state.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.Admin
    ''' <summary>
    ''' Only Shared Overloads functions and no fields, so calls are independent and may come in any
    ''' order.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Set Weekly Time"

        ''' <summary>
        ''' Convert Item.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Resultset object.</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                              ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V30 timer is a bridge value built on every call.
            Dim V30CWeeklyTimer As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The inner V20toV23 call runs first, and both middle steps get Nothing as
            ' destination.
            V30CWeeklyTimer = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' The caller's ByRef dest reaches only this step, so a reassignment inside it can
            ' reach the caller.
            Return DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(V30CWeeklyTimer, dest)
        End Function

        ''' <summary>
        ''' Convert List.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <returns>Resultset object.</returns>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                            As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The settings collection is converted without a destination, so every level builds a
            ' new collection.
            Dim V30CWeeklyTimerSetting As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            V30CWeeklyTimerSetting = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                               DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' The V53 collection returned is the one the final ConvertList creates.
            Return DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(V30CWeeklyTimerSetting)
        End Function

#End Region

#Region "Set LunchTime"

        ''' <summary>
        ''' Convert LunchTime.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Resultset object.</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                          ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time: same chain, with Nothing as destination at the v2.3 and V30 levels.
            Dim V30CLunchTime As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            V30CLunchTime = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' The caller's dest is used only here.
            Return DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(V30CLunchTime, dest)
        End Function

#End Region

#Region "Set OverTime"

        ''' <summary>
        ''' Convert OverTime.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Resultset object.</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                         ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime: same chain, with Nothing as destination at the v2.3 and V30 levels.
            Dim V30COverTime As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            V30COverTime = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' The caller's dest is used only here.
            Return DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(V30COverTime, dest)
        End Function

#End Region
    End Class
End Namespace
