' Converts V50 IP-filtering settings into V322 ones. ConvertItem copies the enable flags of the
' admission and rejection lists and converts each address range with ConvertList, adding the
' results to the destination lists.
Namespace V50toV322.Admin


    Public Class CIPFiltering

#Region "IPFilteringMethods"

        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            ' One counter serves both loops; each For statement resets it to zero.
            Dim intCount As Integer = 0
            ' When dest is Nothing a new object is created and returned through the ByRef
            ' parameter as well as the return value.
            If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            With dest
                '基本プロパティ
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the existing list and never cleared first, so ranges
                    ' already present on dest remain in front of the converted ones; an empty
                    ' source list adds nothing.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))

                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                    Next
                End With

            End With

            ConvertItem = dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim returnValue As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            returnValue = New DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With returnValue
                ' Index and both addresses are copied unchanged, so the converted range keeps the
                ' source's ordering key and boundaries.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            ConvertList = returnValue
        End Function

#End Region

    End Class

End Namespace
