' Converts IP filtering settings from v5211 to v42. The Admission and Rejection parts each copy
' their IsEnable flag and convert every address range through ConvertList, which copies Index,
' StartAddress and EndAddress into a new v42 range.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV42.Common
Namespace v5211toV42.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' When dest is passed in, its object is updated in place. Because dest is ByRef, a newly
        ' created object replaces the caller's Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended, so any ranges already in dest stay first, and an empty
                ' source list adds nothing. Converting twice into the same dest repeats every
                ' range.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add( _
                     ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add( _
                     ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With


        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call builds a new range object, so dest never shares range objects with the source.
        Dim dest As New DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest
    End Function


End Class
End Namespace
