' Converts V53 IP-filtering and weekly-timer administration settings to the V20 model by chaining
' the V53-to-V30, V30-to-V23 and V23-to-V20 stage converters. Each method feeds one stage's result
' into the next and gives the intermediate stages Nothing, so they build fresh objects. Only the
' last stage receives the caller's destination. The weekly-timer methods keep the V23 result in a
' local and create the V20 destination themselves before the last stage, while the IP-filtering
' item method passes dest straight through.
Namespace V53toV20.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' dest goes to the final stage exactly as given, Nothing included.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Converts an address-range parameter through the same three stages. No destination is
        ''' supplied, so the caller gets whatever the final stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))

        End Function

    End Class

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Converts the V53 weekly timer to V23 first, then fills the V20 destination in the final
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim V23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            V23Data = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)


            ' A Nothing dest is replaced by a new V20 timer before the final stage runs, so that
            ' stage always receives an object. Because dest is ByRef, the caller's variable ends
            ' up pointing to it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(V23Data, dest)
        End Function

        ''' <summary>
        ''' Converts the whole timer-setting collection stage by stage, with each stage returning
        ''' the collection the next one reads.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

        ''' <summary>
        ''' The lunch-time parameter takes the same path as ConvertItem: V53 to V23 into a local,
        ''' then into dest, which is created first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim V23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            V23Data = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(V23Data, dest)
        End Function

        ''' <summary>
        ''' The overtime parameter is converted the same way, with dest created when it is Nothing
        ''' before the V23-to-V20 stage.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim V23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            V23Data = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(V23Data, dest)
        End Function

    End Class

End Namespace
