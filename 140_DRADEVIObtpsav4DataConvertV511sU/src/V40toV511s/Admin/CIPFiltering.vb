' Converts V40 network IP filtering settings to the V5.11s model. ConvertItem copies the admission
' and rejection enable flags and passes each address range of both lists through ConvertList.
' ConvertList builds a new V5.11s range from the source's Index, StartAddress and EndAddress.
Namespace V40toV511s.Admin
    Public Class CIPFiltering

#Region "CIPFiltering ÇÃïœä∑"

        ''' <summary>
        ''' CIPFiltering ÇÃïœä∑
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering _
                                                        , ByRef dest As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' A new object is created when dest is Nothing, and because dest is ByRef the caller's
            ' variable then refers to it.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' CIPFiltering.Admission

                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to dest's existing AddressRangeList rather than
                    ' replacing it. A reused dest keeps its earlier entries, and converting twice
                    ' into the same dest lists each range twice; an empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                ' CIPFiltering.Rejection

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection ranges follow the same append rule as the admission ranges.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With


            End With

            Return dest

        End Function


        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                                As DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' A fresh range object is made on every call, so each dest list holds its own objects.
            Dim dest As New DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With

            Return dest


        End Function

#End Region

    End Class
End Namespace
