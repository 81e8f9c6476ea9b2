' Converts IP filtering settings from V5211 to V52. ConvertItem copies the enable flag of the
' admission and rejection sections and converts each of their address ranges through ConvertList,
' which copies one range's index, start address and end address.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common


Namespace v5211toV52.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Fills dest and returns it. When dest is Nothing it is created first, and because dest is
        ''' ByRef the caller's variable is updated to the new object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DataObjectV52.Device.AdminSetting.Network.CIPFiltering) As DataObjectV52.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV52.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Converted ranges are appended in source order after any ranges already in
                    ' the destination list. An empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))

                    Next

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))

                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds one new V52 range from a single V5211 range.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim fRet As New DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With fRet

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return fRet

        End Function

    End Class

End Namespace
