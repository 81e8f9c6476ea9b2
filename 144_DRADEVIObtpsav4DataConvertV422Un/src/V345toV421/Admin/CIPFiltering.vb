' Converts V345 IP filtering settings into the V421 type. ConvertItem copies the enable flag of
' the admission and rejection blocks and passes each source address range through ConvertList.
' ConvertList builds a fresh V421 range from Index, StartAddress and EndAddress.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network

Namespace V345toV421.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef, so a Nothing argument is replaced by a new instance that the caller also
        ''' sees. Converted ranges are appended, so ranges already held by a supplied dest stay
        ''' ahead of them; a fresh dest with two source admission ranges ends with exactly those
        ''' two, in source order.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As V345.CIPFiltering, ByRef dest As V421.CIPFiltering) As V421.CIPFiltering

            Dim iIndex As Integer = 0

            If dest Is Nothing Then
                dest = New V421.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For iIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For iIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iIndex)))
                    Next
                End With
            End With

            Return dest

        End Function

        Public Overloads Shared Function ConvertList(ByVal sourceList As V345.Parameter.CFilteringAddressRange) As V421.Parameter.CFilteringAddressRange
            Dim objData As New V421.Parameter.CFilteringAddressRange

            With objData
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return objData
        End Function

    End Class

End Namespace
