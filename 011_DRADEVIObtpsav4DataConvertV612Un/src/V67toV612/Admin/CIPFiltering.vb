' Copies the V67 IP filtering settings into a V612 object, covering both the admission and the
' rejection range lists. ConvertItem walks each list by index and hands each range to ConvertList,
' which builds one V612 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network

Namespace V67toV612.Admin


    Public Class CIPFiltering


#Region "Method - Convert Item -"

        ''' <summary>
        ''' Uses the supplied dest or creates one when it is Nothing. Ranges are appended to dest's
        ''' existing lists, so calling it twice with the same dest adds every range again.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering

            Dim intCount As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' A source list with Count 0 makes the loop run zero times, leaving only
                    ' IsEnable copied.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With

                ' Rejection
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
        ''' Converts a single address range, carrying Index, StartAddress and EndAddress across
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim ContList As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With ContList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return ContList
        End Function

#End Region

    End Class

End Namespace
