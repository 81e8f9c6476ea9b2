' Converts V53 IP filtering settings to V30 by copying the enable flag and every address range of
' both the admission and rejection lists; ConvertList turns each range into a new V30 object.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Admin
Public Class CIPFiltering
#Region "ConvertItem"

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                            As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' dest is ByRef, so a new object created here also becomes the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended, not replaced: with two source ranges and a dest already
                ' holding one, the admission list ends with three.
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

    Public Shared Function ConvertList( _
                            ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new range is built on each call; Index, StartAddress and EndAddress are copied as they
        ' are.
        Dim destList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function

#End Region

End Class
End Namespace
