' Converts the IP filtering and weekly timer settings from v2.0 data objects to v3.2 by chaining
' the V20toV23, V23toV30 and V30toV32 converters of the same class name. Every method has the same
' shape: the two inner stages produce a v3.0 value, and the V30toV32 stage turns it into the
' result. Item and sub-parameter methods pass Nothing as the destination to the inner stages and
' give the caller's dest only to the last stage. List methods take no destination at all.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.Admin

#Region " IP Filtering Class "
    ''' <summary>フィルタリング設定クラス</summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' The v2.0 source is taken to v2.3 and then to v3.0 before the final step, and neither
            ' inner stage is given a destination.
            Dim tempSour As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
                    V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

            ' dest is handed on only here, and the value from the V30toV32 stage is returned
            ' unchanged.
            Return V30toV32.Admin.CIPFiltering.ConvertItem(tempSour, dest)

        End Function

        ''' <summary>
        ''' The filtering address range goes through the same three stages, and with no destination
        ''' parameter the result is always the object the final stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim tempSour As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                    V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source))

            Return V30toV32.Admin.CIPFiltering.ConvertList(tempSour)

        End Function

    End Class
#End Region

#Region " WeeklyTimer Class "
    ''' <summary>省エネ設定クラス</summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 個別要素変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The weekly timer item takes the same two-stage route to v3.0 as the IP filtering
            ' item, with Nothing as the destination at both inner stages.
            Dim tempSour As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    V23toV30.Admin.CWeeklyTimer.ConvertItem(V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            Return V30toV32.Admin.CWeeklyTimer.ConvertItem(tempSour, dest)

        End Function

        ''' <summary>省エネ設定一覧</summary>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each stage converts the whole setting collection through its own ConvertList, list
            ' to list.
            Dim tempSour As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                    V23toV30.Admin.CWeeklyTimer.ConvertList(V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            Return V30toV32.Admin.CWeeklyTimer.ConvertList(tempSour)

        End Function

        ''' <summary>お昼休み設定</summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time settings go through each stage's weekly timer converter, not through a
            ' class of their own.
            Dim tempSour As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                    V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            Return V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(tempSour, dest)
        End Function

        ''' <summary>残業設定</summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime settings follow the lunch-time route, with Nothing given to both inner
            ' stages.
            Dim tempSour As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                    V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            ' Only this last stage gets the caller's dest, and its return value is passed back as
            ' is.
            Return V30toV32.Admin.CWeeklyTimer.ConvertOverTime(tempSour, dest)
        End Function

    End Class
#End Region

End Namespace
