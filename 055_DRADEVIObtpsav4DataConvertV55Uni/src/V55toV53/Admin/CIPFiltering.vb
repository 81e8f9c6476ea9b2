' Converts V55 IP-filtering settings to V53, carrying the enable flag and every address range of
' both the admission and the rejection lists. ConvertItem walks the two lists and calls
' ConvertList to build each range.
#Region " Option & Import "

Option Strict On
Option Explicit On

Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

#End Region

Namespace V55toV53.Admin

    Public Class CIPFiltering

#Region " Public Method "

        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As V55.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As V53.Device.AdminSetting.Network.CIPFiltering _
                                                    ) As V53.Device.AdminSetting.Network.CIPFiltering


            Dim i As Integer

            ' A new object is allocated only when dest is Nothing. Otherwise the ranges are
            ' appended to dest's existing lists, so ranges already in dest stay and the source
            ' ranges follow them.
            If (dest Is Nothing) Then
                dest = New V53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' This is an index-based loop; an empty source list gives zero iterations
                    ' because the upper bound is then -1.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <param name="sourceList">コピー元</param>
        Public Shared Function ConvertList(ByVal sourceList As V55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                          ) As V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' Each range becomes a new V53 object holding the source's Index, StartAddress and
            ' EndAddress, copied as they are with no conversion.
            Dim dest As New V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
