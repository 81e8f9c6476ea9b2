' Converts IP filtering settings from the v61.1 object model to v2 by chaining stage converters:
' v61.1 to v3.0, then v3.0 to v2.3, then v2.3 to v2.0. CIPFiltering sends whole settings and
' single address ranges through that full chain. Each intermediate stage receives Nothing as its
' destination, so it builds a new object, and only the last stage sees the caller's dest.
' CIPv6Filtering instead builds the v2.3 object by hand from the source's IPv6 admission and
' rejection lists and joins the chain only at the last stage.
Namespace V611toV20.Admin

    ''' <summary>
    ''' Constructor and Item Conversion
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Item Conversion
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        ''' <returns>Item</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The inner call runs first, and its v3.0 result feeds the v3.0-to-v2.3 stage.
            Dim tmpIPFiltering As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v4.DataConvertV611.UnityToUnity.V611toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmpIPFiltering, dest)

        End Function

        ''' <summary>
        ''' IP Filtering List Constructor
        ''' </summary>
        ''' <param name="sourceList">List for Source</param>
        ''' <returns>Destination List</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' ConvertList takes and returns a single address range, not a collection, and passes
            ' it through the same three stages as ConvertItem.
            Dim tmpFilteringAddressRange As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v4.DataConvertV611.UnityToUnity.V611toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tmpFilteringAddressRange)

        End Function

    End Class

    ''' <summary>
    ''' Maps the source's IPv6Admission and IPv6Rejection onto the Admission and Rejection of a v2.3
    ''' filtering object; no other part of the source is read here.
    ''' </summary>
    Public Class CIPv6Filtering

        ''' <summary>
        ''' Item Conversion
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        ''' <returns>Item</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' An Integer set to Nothing is 0, and each loop resets it anyway. With Count 0 the
            ' upper bound is -1, so no range is added; with Count 3, indices 0, 1 and 2 are copied
            ' in order.
            Dim vi As Integer = Nothing
            Dim tmpIPFiltering As New v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            With tmpIPFiltering
                ' Admission, Rejection and their AddressRangeList are used without being created
                ' here, so a new v2.3 CIPFiltering must already hold them.
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    For vi = 0 To (source.IPv6Admission.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(vi)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    For vi = 0 To (source.IPv6Rejection.AddressRangeList.Count - 1)
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(vi)))
                    Next
                End With
            End With

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmpIPFiltering, dest)

        End Function

        ''' <summary>
        ''' IP Filtering List Constructor
        ''' </summary>
        ''' <param name="sourceList">List for Source</param>
        ''' <returns>Destination List</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Copies Index, StartAddress and EndAddress field by field and returns the v2.3 type,
            ' which is what the loops above add into.
            Dim destItem As New v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destItem
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destItem
        End Function
    End Class
End Namespace
