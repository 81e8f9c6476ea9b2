' Converts V74 IP-filtering settings to V70. Both the admission and the rejection rules carry over
' their enable flags and their address ranges. ConvertItem creates the V70 object when it is
' Nothing, and builds each range through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV70.[Common]


Namespace V74toV70.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' The converted ranges are appended to dest's existing lists, which are not cleared first.
        ''' A dest that already holds ranges ends up with the old ones followed by the converted
        ''' ones. For example, 1 existing and 2 source ranges give 3.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source range list leaves the destination list unchanged.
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
        ''' Creates a new V70 range holding the same Index, StartAddress and EndAddress, so the V70
        ''' side never shares a range object with the V74 side.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, _
                                                                                                         .StartAddress = sourceList.StartAddress, _
                                                                                                         .EndAddress = sourceList.EndAddress}

        End Function
    End Class
End Namespace
