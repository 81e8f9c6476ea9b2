' Converts IP filtering settings from V612 to V40. The settings are an admission part and a
' rejection part, each with an enable flag and a list of address ranges. ConvertItem copies both
' flags and passes each range through ConvertList. ConvertList builds a new V40 range object from
' the range's index, start address and end address.
Namespace V612toV40.Admin

    Public Class CIPFiltering


        ''' <summary>
        ''' Convert CIPFiltering()
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' Ranges are appended to dest's existing lists without clearing them, so a dest that
            ' already holds ranges keeps them ahead of the converted ones. An empty source list
            ' runs the loop zero times.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            End If
#Region "Section A"
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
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
#End Region

            Return dest
        End Function
        ''' <summary>
        ''' Convert CFilteringAddressRange List()
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Index, StartAddress and EndAddress are copied as they are, and each call returns a
            ' new object.
            Dim oList As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

#Region "Section Convert "

            With oList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

#End Region

            Return oList
        End Function


    End Class

End Namespace
