' Converts administrator settings for IP filtering and the weekly timer from the V23 model to the
' V67 model by passing each value through V30. The V23toV30 Admin converter produces a V30 object,
' and the V30toV67 Admin converter of the same class turns it into the V67 result that is
' returned. CIPFiltering handles the filtering setting and its address range. CWeeklyTimer handles
' the timer, its setting collection, and its lunch-time and overtime parameters. The methods share
' no state, and each call runs both stages before returning.
Imports DRADEVIO.BIZHUB.PRODUCTDAHC.Plugin

Namespace V23toV67.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef and reaches the second stage as the caller's own variable. The first stage
        ''' is given a Nothing destination, and its return value is what gets converted onward.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering _
                                            ) As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering

            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Admin.CIPFiltering.ConvertItem(obj1, dest)
            Return obj2

        End Function
        ''' <summary>
        ''' Takes one CFilteringAddressRange value, not a collection, and has no dest parameter. The
        ''' V67 range returned is whatever the V30toV67 ConvertList produces from the V30 range.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                            ) As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim obj As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The Nothing initial value is replaced at once; the V30 range comes entirely from the
            ' V23toV30 ConvertList call.
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            obj = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Admin.CIPFiltering.ConvertList(obj1)
            Return obj
        End Function

    End Class
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Converts the weekly timer itself, in the same shape as CIPFiltering.ConvertItem. The
        ''' caller's dest variable is passed through ByRef to the V30toV67 step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer _
                                            ) As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer

            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Admin.CWeeklyTimer.ConvertItem(obj1, dest)
            Return obj2

        End Function
        ''' <summary>
        ''' Converts the whole timer setting collection in two calls, one per stage, with no dest
        ''' argument. Each stage receives the entire collection rather than single items.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                            ) As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            obj = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Admin.CWeeklyTimer.ConvertList(obj1)
            Return obj
        End Function
        ''' <summary>
        ''' Converts only the lunch-time parameter, using the ConvertLunchTime methods that both
        ''' stages expose on their CWeeklyTimer classes.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Admin.CWeeklyTimer.ConvertLunchTime(obj1, dest)
            Return obj2
        End Function
        ''' <summary>
        ''' Overtime counterpart of ConvertLunchTime, with the same ByRef dest and Nothing-started
        ''' intermediate.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                ) As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim obj1 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim obj2 As bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
            obj1 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(obj, obj1)
            obj2 = bt.psa.v4.DataConvertV67.UnityToUnity.V30toV67.Admin.CWeeklyTimer.ConvertOverTime(obj1, dest)
            Return obj2
        End Function

    End Class
End Namespace
