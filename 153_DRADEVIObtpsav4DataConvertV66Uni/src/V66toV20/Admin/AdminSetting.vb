' Converts administrator network-filtering and weekly-timer settings from the V66 model to the V20
' model. IPv4 filtering and all the timer methods chain the V66 to V30, V30 to V23 and V23 to V20
' converters, feeding each result into the next step. IPv6 filtering skips the first two steps: it
' copies the IPv6 admission and rejection data of a V66 object by hand into a new V23 filter
' object, then runs only the V23 to V20 step. All methods are shared and keep no state between
' calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V66toV20.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The intermediate steps receive Nothing as destination. The caller's dest goes only
            ' to the final step, and unlike in the weekly timer methods it is passed on as given,
            ' without first being created when it is Nothing.
            Dim data30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV66.UnityToUnity.V66toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim data23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(data30, Nothing)
            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(data23, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The inner call runs first and turns the V66 address range into its V30 form. The
            ' outer call turns that into V23, and the next line produces the V20 range.
            Dim data23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV66.UnityToUnity.V66toV30.Admin.CIPFiltering.ConvertList(sourceList))
            ConvertList = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(data23)

        End Function
    End Class

    Public Class CIPv6Filtering

        ''' <summary>
        ''' Only source.IPv6Admission and source.IPv6Rejection are read. Their data is placed in the
        ''' Admission and Rejection fields of a V23 object, which the shared V23 to V20 filtering
        ''' converter then maps into dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer
            ' A new V23 object is built on every call, so the lists filled below start out holding
            ' nothing from earlier conversions.
            Dim data23 As New DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            With data23
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable

                    ' Ranges are appended in source order: two IPv6 admission ranges at positions
                    ' 0 and 1 become entries 0 and 1 of the V23 admission list. With an empty list
                    ' the upper bound is -1, the loop body never runs, and only IsEnable is set.
                    For intIndex = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(intIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable

                    For intIndex = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With

            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(data23, dest)
        End Function

        ''' <summary>
        ''' Returns the V23 range type rather than V20 because its result goes into the V23 object
        ''' built in ConvertItem. It copies Index, StartAddress and EndAddress into a new object and
        ''' reads no other field of the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ConvertList = New DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With ConvertList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
        End Function

    End Class

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim data30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Dim data23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(data30, Nothing)
            ' Because dest is ByRef, when the caller passes Nothing the timer object created here
            ' is also assigned back to the caller's variable before the final step fills it.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ConvertItem = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(data23, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Uses the same inside-out chain as the filtering list: V66 to V30 first, then V30 to
            ' V23, then V23 to V20 on the next line.
            Dim data23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            ConvertList = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(data23)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim data30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim data23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(data30, Nothing)
            ' Follows the same rule as ConvertItem: a Nothing destination is replaced by a new
            ' lunch-time object, which the caller also receives through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            ConvertLunchTime = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(data23, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim data30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim data23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(data30, Nothing)
            ' Overtime settings follow the same pattern, so a caller passing Nothing gets back a
            ' newly created object in its own variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ConvertOverTime = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(data23, dest)

        End Function

    End Class

End Namespace
