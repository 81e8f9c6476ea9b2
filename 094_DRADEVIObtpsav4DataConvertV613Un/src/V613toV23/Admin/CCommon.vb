Imports BT4VB2V23Conv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V613toV23.Admin

    ''' <summary>
    ''' UnityToUnity V613→V23 convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' convert IPFiltering
        ''' </summary>
        ''' <param name="source">source of NetWork IPFiltering</param>
        ''' <param name="dest">destination of NetWork IPFiltering</param>
        ''' <returns>destination of  NetWork IPFiltering</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V613.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V23.Device.AdminSetting.Network.CIPFiltering) As V23.Device.AdminSetting.Network.CIPFiltering
            ' Converted through V30. The fresh intermediate object is used only between the two
            ' steps, and dest is handled only by the V30-to-V23 step.
            Dim intermediate30 As V30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Return BT4VB2V23Conv.Admin.CIPFiltering.ConvertItem(V613toV30.Admin.CIPFiltering.ConvertItem(source, intermediate30), dest)
        End Function

        ''' <summary>
        ''' convert List of Address Range
        ''' </summary>
        ''' <param name="sourceList">source of the list of NetWork FilteringAddressRange</param>
        ''' <returns>destination of the list of NetWork FilteringAddressRange </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range goes through the V30 form. Both steps build new objects and take
            ' no destination.
            Return BT4VB2V23Conv.Admin.CIPFiltering.ConvertList(V613toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function


    End Class


    ''' <summary>
    ''' UnityToUnity V613→V23 convert class for weekly timer
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of Permanent Timer WeeklyTimer</param>
        ''' <param name="dest">destination item of Permanent Timer WeeklyTimer</param>
        ''' <returns>destination of Permanent Timer WeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V613.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V23.Device.AdminSetting.Permanent.CWeeklyTimer) As V23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V30 timer begins as Nothing, so the first step creates it.
            Dim sourceItemV30 As V30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            sourceItemV30 = V613toV30.Admin.CWeeklyTimer.ConvertItem(source, sourceItemV30)
            ' When dest comes in as Nothing, this puts a new V23 object into the caller's ByRef
            ' variable before the second step fills it.
            If dest Is Nothing Then dest = New V23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return BT4VB2V23Conv.Admin.CWeeklyTimer.ConvertItem(sourceItemV30, dest)
        End Function

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="sourceList">source list of Permanent Timer WeeklyTimer Setting</param>
        ''' <returns>destination list of Permanent Timer WeeklyTimer Setting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list is converted to V30 in full before the V23 list is built from it.
            Dim intermediate30List As V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V613toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return BT4VB2V23Conv.Admin.CWeeklyTimer.ConvertList(intermediate30List)
        End Function

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of Permanent Timer LunchTime Setting</param>
        ''' <param name="dest">destination item of Permanent Timer LunchTime Setting</param>
        ''' <returns>destination of Permanent Timer LunchTime Setting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V613.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as ConvertItem: a fresh V30 intermediate, then a destination created
            ' here if Nothing so the caller's ByRef variable is set.
            Dim sourceItemV30 As V30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            sourceItemV30 = V613toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, sourceItemV30)
            If dest Is Nothing Then dest = New V23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return BT4VB2V23Conv.Admin.CWeeklyTimer.ConvertLunchTime(sourceItemV30, dest)
        End Function

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of Permanent Timer Over Time Setting</param>
        ''' <param name="dest">destination item of Permanent Timer Over Time Setting</param>
        ''' <returns>destination of Permanent Timer Over Time Setting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V613.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V23.Device.AdminSetting.Permanent.Parameter.COverTime) As V23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same two-step pattern: a fresh V30 intermediate, and a V23 destination created here
            ' when the caller passed Nothing.
            Dim sourceItemV30 As V30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            sourceItemV30 = V613toV30.Admin.CWeeklyTimer.ConvertOverTime(source, sourceItemV30)
            If dest Is Nothing Then dest = New V23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return BT4VB2V23Conv.Admin.CWeeklyTimer.ConvertOverTime(sourceItemV30, dest)
        End Function

    End Class
End Namespace
