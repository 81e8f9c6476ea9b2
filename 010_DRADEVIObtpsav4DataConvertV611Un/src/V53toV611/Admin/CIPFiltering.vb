' Converts V53 IP filtering settings into the V611 form. ConvertItem fills a given or newly
' created destination with the admission and rejection settings, each an enable flag plus a list
' of address ranges. ConvertList turns one V53 address range into a V611 range for those lists.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network

Namespace V53toV611.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' DataObjectV53 to DataObjectV611
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) _
               As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' When dest is Nothing, a new object is created and is also returned to the caller
            ' through the ByRef parameter.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                '---ベースクラス---
                'なし

                '=================================================================================
                'Admission
                '=================================================================================
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended after any already in dest's list, and nothing is
                    ' cleared. An empty source list adds nothing, and a reused dest keeps its
                    ' earlier ranges.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '=================================================================================
                'Rejection
                '=================================================================================
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' Rejection ranges are converted the same way, independently of the admission
                    ' list.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------------
        '   <機能>      リストの型変換
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
             As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Takes one range, not a list: the index, start address and end address are copied
            ' unchanged into a new V611 object.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class
End Namespace
