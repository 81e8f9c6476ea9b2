' Converts V322 IP filtering settings into the V611 form. ConvertItem copies the enable flags for
' the admission and rejection lists and appends each address range, which ConvertList turns into a
' new V611 range object.
Imports V611Obj = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V322Obj = DRADEVIO.bt.psa.v4.DataObjectV322
Imports con = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V322toV611.Common.CCommon
Imports enumV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V322toV611.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem( _
                ByVal source As V322Obj.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As V611Obj.Device.AdminSetting.Network.CIPFiltering) _
                As V611Obj.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            ' When dest is Nothing a new object is created and written back through the ByRef
            ' argument.
            If dest Is Nothing Then
                dest = New V611Obj.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so an existing dest that already has
                    ' ranges keeps them ahead of the converted ones. An empty source list runs the
                    ' loop zero times.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert CFilteringAddressRangeCollection
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As V322Obj.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                As V611Obj.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new range object is returned on every call, copying the index and both addresses
            ' unchanged.
            Dim dest As New V611Obj.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
