' Converts V401 IP filtering settings to V53. For both the admission and the rejection settings it
' copies the enable flag and converts each address range through ConvertList.
Namespace V401toV53.Admin
Public Class CIPFiltering
#Region "ConvertItem"
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' When dest is Nothing a new object is created, and because dest is ByRef the caller's
        ' variable then points to it.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are added to the existing list, not replacing it, so a supplied dest that
                ' already holds ranges keeps them, with the source ranges after them. An empty
                ' source list adds nothing, because a loop from 0 to -1 does not run.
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
    ''' Takes a single range and returns a new V53 range carrying the same Index, StartAddress and
    ''' EndAddress.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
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
