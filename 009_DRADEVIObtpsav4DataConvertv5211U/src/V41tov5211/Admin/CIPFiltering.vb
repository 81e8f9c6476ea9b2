Namespace V41tov5211.Admin

    ''' <summary>
    ''' CIPFiltering
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert data from source item to destination item.
        ''' </summary>
        ''' <param name="source">Item of source data</param>
        ''' <returns>Item of destination data</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) _
            As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When dest is given, converted ranges are appended to its existing lists rather than
            ' replacing them. Ranges already there stay, and a second call with the same source
            ' adds them again.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest

                '>>> Filtering Admission >>>
                With .Admission
                    .IsEnable = source.Admission.IsEnable()
                    ' Ranges are added in source order, and each keeps its own Index value. An
                    ' empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                '<<< Filtering Admission <<<

                '>>> Filtering Rejection >>>
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable()
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
                '<<< Filtering Rejection <<<

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert data from source List item to destination List item.
        ''' </summary>
        ''' <param name="sourceList">Item of source data</param>
        ''' <returns>Item of destination data</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new object, and only Index, StartAddress and EndAddress are
            ' copied.
            Dim _dest As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With _dest
                .Index = sourceList.Index()
                .StartAddress = sourceList.StartAddress()
                .EndAddress = sourceList.EndAddress()
            End With

            Return _dest
        End Function
    End Class

End Namespace
