' Copies V71 IP filtering settings into a V41 object. ConvertItem sets the enable switch of the
' admission block and of the rejection block. It then appends a converted copy of each address
' range in each block, using ConvertList for one range at a time.
Namespace V71toV41.Admin

    ''' <summary>
    ''' Converts the V71 IP filtering settings, both admission and rejection range lists, to V41.
    ''' </summary>
    Public Class CIPFiltering

        ''' --------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムの変換メソッド
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' --------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
        As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            ' One counter serves both loops and each loop resets it; a zero Count makes the upper
            ' bound -1, so that loop body is skipped.
            Dim ii As Integer = 0

            ' オブジェクトの生成
            If (dest Is Nothing) Then
                ' Because dest is ByRef, a newly created object also reaches the caller's
                ' variable, and the same object is returned.
                dest = New DataObjectV41.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' 許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended rather than replacing the list, so if the caller passes
                    ' a dest that already holds ranges, the source ranges follow them; three
                    ' source ranges grow the list by three.
                    For ii = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(ii)))
                    Next
                End With

                ' 拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For ii = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(ii)))
                    Next
                End With

            End With

            ' 戻り
            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range despite the parameter name: a new V41 range gets the same Index,
        ''' StartAddress and EndAddress, and Index is kept as given rather than renumbered by
        ''' position.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class

End Namespace
