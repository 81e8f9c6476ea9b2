' Copies IP filtering settings from the V511s network object into the V5211 one. The Admission and
' Rejection sections each get their enable flag and their address ranges. ConvertList rebuilds
' each range as a new V5211 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace V511stov5211.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert to Dest Data
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CIPFiltering</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A Nothing dest is replaced by a new object, and because dest is ByRef the caller's
            ' variable also receives it.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever the list already holds and never replace it.
                    ' If dest already has one admission range and the source has two, dest ends
                    ' with three. An empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V5211 object with Index, StartAddress and EndAddress
            ' copied, so dest shares no range objects with the source.
            Dim list As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With list
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return list
        End Function
    End Class
End Namespace
