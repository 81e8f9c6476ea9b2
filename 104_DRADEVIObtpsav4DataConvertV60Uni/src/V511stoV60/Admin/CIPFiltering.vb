' Copies an IP filtering setting from the V511s model into the V60 model. The admission part and
' the rejection part each take their enable flag. Each source address range becomes a new V60
' range, built by ConvertList and appended in the source order.
Imports DRADEVIO.bt.psa.v4

Namespace V511stoV60.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, the object created here comes back
        ''' through both the argument and the return value. Ranges are appended rather than
        ''' replacing existing ones. A dest that already holds ranges therefore keeps them, and
        ''' converting twice into the same dest lists every range twice.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV60.Device.AdminSetting.Network.CIPFiltering) As DataObjectV60.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    'AddressRangeList
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' The loop runs from 0 to Count - 1, so an empty source list adds nothing
                        ' and leaves any existing ranges as they are.
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With


                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    'AddressRangeList
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Builds a separate V60 range for each source range. Index, start and end addresses are
        ''' copied as they are, with no check that start is not after end.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim dest As New DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function


    End Class
End Namespace
