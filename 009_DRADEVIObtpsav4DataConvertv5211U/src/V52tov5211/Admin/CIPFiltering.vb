' Converts V52 IP filtering settings to V5211. ConvertItem copies the enabled flag and address
' ranges of both the admission and rejection lists, and it uses ConvertList to build each range as
' a new V5211 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine

Namespace V52tov5211.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest when it is Nothing and otherwise updates the object passed in. Ranges are
        ''' added with Add, so a supplied dest keeps any ranges it already held and the converted
        ''' ones follow them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim I As System.Int32 = Nothing

            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are taken in index order. A source list with Count 0 runs no
                    ' iterations and leaves the destination list unchanged.
                    For I = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(I)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For I = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(I)))
                    Next
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new range object with Index, StartAddress and EndAddress copied. Later changes
        ''' to that object do not alter the source range object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim CFilteringAddressRange As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With CFilteringAddressRange
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return CFilteringAddressRange
        End Function

    End Class
End Namespace
