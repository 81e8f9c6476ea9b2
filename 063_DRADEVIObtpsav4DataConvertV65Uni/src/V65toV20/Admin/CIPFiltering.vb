' Converts IP filtering settings from the V65 model down to the V20 model. CIPFiltering sends the
' settings and address ranges through the V65toV30, V30toV23 and V23toV20 converters in turn.
' CIPv6Filtering instead builds a V23 filtering object by hand from the IPv6 admission and
' rejection rules, copying each address range. It then sends that object through the V23toV20
' step, so the IPv6 rules come out in the same V20 filtering shape as the other rules.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V65toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is given as the destination for both intermediate stages; the caller's dest
            ' is passed only to the last stage on the next line.
            Dim dc As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(dc, dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dc As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V65toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(dc)
        End Function
    End Class

    Public Class CIPv6Filtering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' This object is filled by hand instead of going through the V65toV30 and V30toV23
            ' stages. IPv6Admission is mapped onto Admission, and IPv6Rejection onto Rejection.
            Dim objIPv6Filtering As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            With objIPv6Filtering
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    ' The counter runs from 0 to Count - 1, so an empty list adds nothing; with 3
                    ' ranges, i takes 0, 1 and 2. The unqualified ConvertList is this class's own
                    ' version, which returns the V23 range type that the list holds.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(objIPv6Filtering, dest)
        End Function
        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress field by field into a new V23 range. Unlike
        ''' CIPFiltering.ConvertList, it stops at V23 and does not go on to V20.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function
    End Class
End Namespace
