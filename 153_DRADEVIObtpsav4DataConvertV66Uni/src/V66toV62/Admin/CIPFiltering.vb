' Converts V66 IP filtering settings to V62 for both the admission and the rejection side.
' ConvertItem copies each side's enable flag and appends every address range, converted by
' ConvertList, to the matching V62 list.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace V66toV62.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV62.Device.AdminSetting.Network.CIPFiltering) As DataObjectV62.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0
            ' A dest that is passed in is reused. When none is given, a new one is created, and
            ' because dest is ByRef it also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV62.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so a dest that already holds ranges keeps
                    ' them and the source's ranges follow. An empty source list runs 0 To -1 and
                    ' adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Despite its name, this converts a single range by copying its index, start address and
        ''' end address into a new V62 object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
            DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destItem As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destItem
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destItem
        End Function
    End Class
End Namespace
