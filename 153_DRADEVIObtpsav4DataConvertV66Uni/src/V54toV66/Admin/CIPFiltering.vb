' Converts V54 IP filtering settings to V66. ConvertItem copies the enable flag of both the
' admission and the rejection settings, and converts each of their address ranges through
' ConvertList into the matching V66 list.
Namespace V54toV66.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' Because dest is ByRef, a new object created here also reaches the caller's variable.
            ' A dest that is not Nothing is filled in place and returned.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended with Add, so any ranges dest already holds stay in front
                    ' of the converted ones. An empty source list adds nothing.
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
        ''' Builds a new V66 range from only Index, StartAddress and EndAddress.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            'リスト間の詰め替え
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
