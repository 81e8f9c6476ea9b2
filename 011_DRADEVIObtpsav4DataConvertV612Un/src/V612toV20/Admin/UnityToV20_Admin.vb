' Converts administrator settings from V612 objects to V20 ones: IP address filtering, and the
' weekly timer with its lunch-time and overtime parts. Most methods chain the V612toV30, V30toV23
' and V23toV20 converters, passing Nothing as the intermediate destinations. CIPv6Filtering
' instead builds the V23 filtering object by hand from the source's IPv6 admission and rejection
' lists. It then hands that object to the same V23toV20 CIPFiltering converter, so IPv6 ranges end
' up in an ordinary V20 CIPFiltering.
Imports System.Runtime.InteropServices

Namespace V612toV20.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim _x As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem(V612toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(_x, dest)
    End Function

    ''' <summary>
    ''' Converts a single address range, not a collection, through the same three stages.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim _x As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(V612toV30.Admin.CIPFiltering.ConvertList(sourceList))
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(_x)
    End Function
End Class

Public Class CIPv6Filtering

    ''' <summary>
    ''' Takes the same V612 CIPFiltering type as the IPv4 converter but reads only its IPv6Admission
    ''' and IPv6Rejection parts. A Nothing source makes the first member access throw a
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        ' The V23 object serves as a staging area. Its Admission and Rejection receive the IPv6
        ' data, and the V23toV20 converter then maps it the same way it maps IPv4 filtering.
        Dim _rtn As New v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        With _rtn
            'Admission
            With .Admission
                .IsEnable = source.IPv6Admission.IsEnable

                ' An empty range list gives the loop 0 To -1, so nothing is added and only
                ' IsEnable is carried over. Ranges are appended in source order.
                For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                Next
            End With

            'Rejection
            With .Rejection
                .IsEnable = source.IPv6Rejection.IsEnable

                For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        ' dest is forwarded as is, so whether it is filled or replaced is up to the V23toV20
        ' converter.
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(_rtn, dest)
    End Function

    ''' <summary>
    ''' Copies Index, StartAddress and EndAddress field by field into a new V23 range. Unlike
    ''' CIPFiltering.ConvertList, it skips the V30 stage and returns a V23 object, which is the type
    ''' the loops above add.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim _rtn As New v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With _rtn
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return _rtn
    End Function

End Class

Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim _tmpDest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(V612toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        ' dest is created here when it is Nothing, so the final converter always receives an
        ' object. A caller-supplied dest is passed on as is.
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(_tmpDest, dest)
    End Function

    Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim _des23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            V30toV23.Admin.CWeeklyTimer.ConvertList(V612toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(_des23)
    End Function

    Public Shared Function ConvertLunchTime( _
    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
    ) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim _tmp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V612toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        ' Same rule as ConvertItem: a new CLunchTime is allocated before the last stage when dest
        ' is Nothing.
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(_tmp, dest)
    End Function

    Public Shared Function ConvertOverTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim _tmp As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V612toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(_tmp, dest)
    End Function

End Class
End Namespace
