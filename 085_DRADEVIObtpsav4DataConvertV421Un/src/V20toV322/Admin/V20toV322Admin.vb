' Converts administrator settings from 2.0 to 3.2.2: the weekly timer with its lunch-time and
' out-of-hours parts, and IP filtering. Every method runs the same three hops, 2.0 to 2.3, 2.3 to
' 4.0 and 4.0 to 3.2.2, calling the same-named class and method in each converter namespace. It
' returns whatever the last hop returns. Neither class keeps state, and each call creates its own
' intermediates.
Namespace V20toV322.Admin
    Public Class CWeeklyTimer
        'ウィークリータイマー
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate hops receive Nothing as their destination. The caller's dest is
            ' forwarded ByRef only to the 4.0-to-3.2.2 step.
            Dim V23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV421.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(V40, dest)
        End Function

        'ウィークリータイマー   List
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' List conversion takes no destination: each hop's returned collection feeds the next,
            ' and the 3.2.2 collection from the last hop is returned.
            Dim V23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            Dim V40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV421.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(V23)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(V40)
        End Function

        'ランチタイム設定
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time and out-of-hours settings are converted through the CWeeklyTimer
            ' converter of each version, not through classes of their own.
            Dim V23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV421.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(V40, dest)
        End Function

        '時間外設定
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            ' This uses the same chain as ConvertLunchTime, with Nothing for the intermediate
            ' destinations and dest reaching only the final step.
            Dim V23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV421.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(V40, dest)
        End Function
    End Class

    '2012/02/08 追加
    Public Class CIPFiltering
        'IPフィルタリング
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering

            ' IP filtering follows the same three hops, so a change to any one converter in the
            ' chain affects this result.
            Dim V23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim V40 As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV421.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(V23, Nothing)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(V40, dest)
        End Function

        ''' <summary>
        ''' The source here is a single CFilteringAddressRange, not a collection type. It still goes
        ''' through the three ConvertList hops, and the 3.2.2 result is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim V23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            Dim V40 As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV421.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(V23)
            Return v4.DataConvertV421.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(V40)
        End Function
    End Class
End Namespace
