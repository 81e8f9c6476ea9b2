' Copies V612 IP filtering settings onto a V34 object: the enable flag and address ranges of both
' the Admission and Rejection sections. ConvertList turns each single range into a new V34 range.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV34.Common

Namespace V612toV34.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest when it is Nothing and returns it. Since dest is ByRef, a caller passing
        ''' Nothing also gets the new object in its variable. The range lists are appended to and
        ''' never cleared, so converting onto a dest that already holds ranges keeps the old ranges
        ''' ahead of the new ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering _
                                  ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are added by index in source order. An empty source list runs no
                    ' iterations and leaves the dest list as it was.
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
        ''' Takes one range, not a collection, and returns a new V34 range with Index, StartAddress
        ''' and EndAddress copied over.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList


                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return destList
        End Function
    End Class
End Namespace
