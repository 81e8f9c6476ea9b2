' Copies V53 IP filtering settings into a V55 object. ConvertItem handles the admission and
' rejection sides alike, copying each enable flag and turning every address range into a new V55
' range through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter

Namespace V53toV55.Admin
    Public Class CIPFiltering

#Region "Public Methods"
        ''' <summary>
        ''' Creates dest when it is Nothing; being ByRef, it also hands the new object back to the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim intCnt As Integer = 0

            If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended in source order, and entries already in a reused
                        ' dest's list stay in front of them. An empty source list leaves the dest
                        ' list as it was.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCnt)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCnt)))
                    Next
                End With
            End With
            Return dest
        End Function
#End Region

#Region "Private Methods"
        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress into a fresh range object, so no V53 range is
        ''' shared with the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function
#End Region

    End Class
End Namespace
