' Copies IP filtering settings, an admission part and a rejection part, each with an enable flag
' and a list of address ranges. ConvertItem copies the flags and builds a new
' CFilteringAddressRange for every range through ConvertList. As a result, the destination's lists
' hold their own range objects and not the source's.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter
Imports NetworkSetting = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network

Namespace V52toV511s.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert CIPFiltering Class
        ''' </summary>
        ''' <param name="source">Source of CIPFiltering Class</param>
        ''' <param name="dest">Destination of CIPFiltering Class</param>
        ''' <returns>CIPFiltering Class</returns>
        Public Shared Function ConvertItem(ByVal source As NetworkSetting.CIPFiltering, ByRef dest As NetworkSetting.CIPFiltering) As NetworkSetting.CIPFiltering
            Dim iRet As Integer = 0

            If dest Is Nothing Then
                dest = New NetworkSetting.CIPFiltering
            End If

            With dest
                'Admission
                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the destination's existing list and nothing is
                    ' cleared first. A new dest starts empty, but an existing dest passed in keeps
                    ' its old ranges ahead of the copied ones. An empty source list runs the loop
                    ' zero times.
                    For iRet = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(iRet)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For iRet = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(iRet)))
                    Next
                End With

            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As CFilteringAddressRange
            Dim dest As CFilteringAddressRange = New CFilteringAddressRange

            With dest
                ' Index is copied along with the addresses, so each range keeps its source
                ' numbering even when it is appended behind existing entries.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class

End Namespace
