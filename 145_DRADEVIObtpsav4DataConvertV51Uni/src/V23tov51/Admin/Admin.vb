' Converts v2.3 administrator settings to their v5.1 types: network IP filtering, and weekly timer
' settings with their lunch time and overtime parts. Every method takes the same two-stage route.
' The V23toV30 Admin converter produces a v3.0 object, which goes straight into the same-named
' V30tov51 Admin converter, and that result is returned. Item-level methods pass Nothing as the
' v3.0 destination and forward the caller's dest, while ConvertList methods take only a source and
' return the second stage's result. The classes keep no shared state, so calls can come in any
' order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23tov51.Admin
    '通信設定
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            Dim v23Obj As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            ' The v3.0 destination starts as Nothing, so the first stage receives no object to
            ' write into, and dest is used only by the second stage. Because dest is ByRef here, a
            ' replacement made through a ByRef parameter of the v5.1 converter reaches the caller.
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CIPFiltering.ConvertItem(v30obj, dest)
        End Function

        ''' <summary>
        ''' Takes one CFilteringAddressRange object rather than a collection, and chains the two
        ''' ConvertList stages without any destination argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            v30obj = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CIPFiltering.ConvertList(v30obj)
        End Function
    End Class

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Same route as CIPFiltering.ConvertItem, but through the CWeeklyTimer converters of both
        ''' stages.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23Obj, v30Dest)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertItem(v30obj, dest)
        End Function

        ''' <summary>
        ''' Converts the whole weekly timer setting collection with one call per stage. The v3.0
        ''' collection is a temporary used only as input to the v5.1 stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            v30obj = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertList(v30obj)
        End Function

        ''' <summary>
        ''' Converts only the lunch time part, through the ConvertLunchTime method of each stage's
        ''' CWeeklyTimer converter, with Nothing as the v3.0 destination.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23Obj, v30Dest)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertLunchTime(v30obj, dest)
        End Function

        ''' <summary>
        ''' Overtime counterpart of ConvertLunchTime, built the same way with Nothing as the v3.0
        ''' destination.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim v30obj As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23Obj, v30Dest)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertOverTime(v30obj, dest)
        End Function
    End Class
End Namespace
