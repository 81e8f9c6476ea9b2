' Converts network IP filtering settings from V53 to V30 field by field. ConvertItem copies the
' enable flag and every address range of both the admission and the rejection sections, using
' ConvertList to turn each single range into its V30 form.
Imports System.Xml.Serialization

Namespace V53toV30.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended in source order to the existing list, so a dest passed in
                ' with ranges already present keeps them and gains the new ones after them. A
                ' Count of 0 skips the loop.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Converts one range, not a list: Index, StartAddress and EndAddress are copied unchanged into
    ''' a new V30 object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function
End Class
End Namespace
