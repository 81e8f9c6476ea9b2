' Converts the V50 network IP filtering setting to the V5211 one. ConvertItem copies the enable
' flag and the address ranges of both the admission list and the rejection list, building each
' range with ConvertList.
Namespace V50tov5211.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Ranges are appended to dest's AddressRangeList, which is not cleared first, so a dest
        ''' that already holds ranges ends up with old and new ones. An empty source list adds
        ''' nothing. dest is created when Nothing and, being ByRef, is handed back to the caller
        ''' too.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
            , ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering _
       ) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

            Dim idx As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                '  アドミッション
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For idx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next
                End With

                '  リジェクション
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next
                End With

            End With

            Return (dest)
        End Function

        ''' <summary>
        ''' Returns a new range on each call, with Index, StartAddress and EndAddress copied
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return (destList)
        End Function

    End Class

End Namespace
