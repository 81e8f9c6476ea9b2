' Converts V62 IP filtering settings to V612. The admission side and the rejection side each get
' their enable flag and a copy of every address range, and each range copy is built by
' ConvertList.
Option Explicit On
Option Strict On
Imports DataConvertV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V62toV612.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataConvertV62.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) _
                                       As DataObjectV612.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' A dest that is passed in is filled in place. When it is Nothing, a new object is created
        ' and, since dest is ByRef, handed back to the caller as well.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            'Admision
            With .Admission

                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended to dest's existing AddressRangeList, so a dest that already
                ' holds ranges keeps them ahead of the copied ones. An empty source list adds
                ' nothing.
                For i = 0 To (source.Admission.AddressRangeList.Count - 1)

                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))

                Next

            End With

            ' Rejection
            With .Rejection

                .IsEnable = source.Rejection.IsEnable

                For i = 0 To (source.Rejection.AddressRangeList.Count - 1)

                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))

                Next

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Despite its name, converts a single range entry: it copies the index and the start and end
    ''' addresses into a new V612 object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataConvertV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With

        Return destList

    End Function

End Class
End Namespace
