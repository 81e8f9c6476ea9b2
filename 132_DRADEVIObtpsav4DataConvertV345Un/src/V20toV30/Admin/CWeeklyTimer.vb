' Converts weekly-timer settings from the V20 form to the V30 form by chaining two existing
' converters. Each method runs the matching V20-to-V23 routine and holds its V23 result in a
' local. It then hands that result to the same-named V23-to-V30 routine and returns what that
' routine produces. The class keeps no state, so its methods can be called in any order. The item,
' lunch-time and over-time conversions accept a V30 destination passed ByRef, while the
' setting-collection conversion takes only a source.
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject30V = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObject30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DataObject30Parameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DataObject20Parameter = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports DataObject23Parameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DataConverterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin

Namespace V20toV30.Admin

    ''' <summary>
    ''' WeeklyTimer Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "[ConvertItem]"
        ''' <summary>
        ''' WeeklyTimer data Convert
        ''' </summary>
        ''' <param name="source">Convert OBject</param>
        ''' <param name="dest">CToObect</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject20.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject30.Permanent.CWeeklyTimer) As DataObject30.Permanent.CWeeklyTimer
            ' The first hop receives Nothing as its destination, so the caller's dest never
            ' reaches the V23 step; only the second call sees it.
            Dim source23 As DataObject23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConverterV23.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef here, a replacement made through a ByRef parameter of the
            ' V23-to-V30 routine also reaches the caller's variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source23, dest)
        End Function
#End Region

#Region "[ConvertList]"
        ''' <summary>
        ''' WeeklySetting data Convert
        ''' </summary>
        ''' <param name="source">ToConvert Object</param>
        ''' <returns>compleate Object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObject20Parameter.CWeeklyTimerSettingCollection) As DataObject30Parameter.CWeeklyTimerSettingCollection
            ' The collection path has no destination argument, so the returned collection is
            ' whatever the second converter builds from this intermediate one.
            Dim source23 As DataObject23Parameter.CWeeklyTimerSettingCollection = DataConverterV23.CWeeklyTimer.ConvertList(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source23)
        End Function
#End Region

#Region "[ConvertLunchTime]"
        ''' <summary>
        ''' LunchTime data Convert
        ''' </summary>
        ''' <param name="source">ToConvert Object</param>
        ''' <param name="dest"></param>
        ''' <returns>compleate Object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObject20Parameter.CLunchTime, ByRef dest As DataObject30Parameter.CLunchTime) As DataObject30Parameter.CLunchTime
            ' The lunch-time conversion follows the ConvertItem pattern: Nothing goes to the V23
            ' step and the caller's dest goes only to the V30 step.
            Dim source23 As DataObject23Parameter.CLunchTime = DataConverterV23.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source23, dest)
        End Function
#End Region

#Region "[ConvertOverTime]"
        ''' <summary>
        ''' OverTime data Convert
        ''' </summary>
        ''' <param name="source">ToConvert Object</param>
        ''' <param name="dest"></param>
        ''' <returns>compleate Object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObject20Parameter.COverTime, ByRef dest As DataObject30Parameter.COverTime) As DataObject30Parameter.COverTime
            ' The over-time conversion uses the same two-hop pattern, with the V23 intermediate
            ' built without any destination from the caller.
            Dim source23 As DataObject23Parameter.COverTime = DataConverterV23.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source23, dest)
        End Function
#End Region

    End Class

End Namespace
