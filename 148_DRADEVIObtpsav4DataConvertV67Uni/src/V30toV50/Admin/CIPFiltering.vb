' Converts a V30 IP filtering setting into its V50 form by copying the enable flag and address
' ranges of its admission and rejection parts. ConvertItem walks each part's range list and hands
' every range to ConvertList, which builds a fresh V50 range. The filled object goes back through
' the ByRef dest and is also returned.
Option Strict Off
Option Explicit On
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV50.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert CIPFiltering from V30 to V50
        ''' </summary>
        ''' <param name="source">Item IPfiltering type v30</param>
        ''' <param name="dest">Item IPfiltering type v50</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0
            ' Because dest is ByRef, a Nothing argument is replaced by a new object that the
            ' caller's own variable also receives.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Nothing clears dest's range lists first, so ranges already in them stay and
                    ' the converted ones are appended after them; an empty source list adds none.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))

                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert List CFilteringAddressRange from V30 to V50
        ''' </summary>
        ''' <param name="source">Item CFilteringAddressRange type V30</param>
        ''' <returns>Item CFilteringAddressRange type V50</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new V50 range is built on every call, so the result shares no object with source;
            ' only these three fields are copied.
            Dim FilteringAddressRange As New DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With FilteringAddressRange
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return FilteringAddressRange
        End Function

    End Class
End Namespace
