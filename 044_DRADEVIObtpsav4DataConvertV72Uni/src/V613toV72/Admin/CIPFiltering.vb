' Copies V613 IP filtering settings into a V72 object. For both the admission and the rejection
' list, the enable switch is copied and every address range is converted and appended through
' ConvertList. ConvertItem fills a supplied destination in place, or creates one when given
' Nothing.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter


Namespace V613toV72.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' システム設定(IPフィルタリング)の項目をコピー
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            ' One counter serves both loops, and each loop resets it to 0.
            Dim i As Integer = 0

            ' Because dest is ByRef, a newly created object is also handed back to the caller's
            ' variable.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering()

            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended without clearing, so a supplied destination that already
                    ' holds ranges keeps them and receives the source's ranges after them. An
                    ' empty source list leaves the destination list unchanged.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                'Rejection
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
        ''' Builds a new V72 range carrying only the index, start address and end address of the
        ''' source range.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {.Index = sourceList.Index _
                                                                                                          , .StartAddress = sourceList.StartAddress _
                                                                                                          , .EndAddress = sourceList.EndAddress}
        End Function

    End Class

End Namespace
