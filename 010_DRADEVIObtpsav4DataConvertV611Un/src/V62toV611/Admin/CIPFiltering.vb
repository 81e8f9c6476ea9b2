' Converts the V62 IP filtering setting into the V611 form: an allow part and a deny part, each
' with an enable flag and a list of address ranges. ConvertItem copies the two flags and hands
' each range to ConvertList. ConvertList builds a new V611 range from its Index, StartAddress and
' EndAddress.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V62toV611.Common

Namespace V62toV611.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' A Nothing dest gets a new object, which is also assigned back to the caller's ByRef
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                '許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add, not replaced, so ranges already in dest stay
                    ' ahead of the copied ones. A source list with Count 0 runs the loop zero
                    ' times.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next

                End With
                '拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim retParam As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With retParam
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return retParam
        End Function

    End Class

End Namespace
