' Converts the V71 IP filtering settings to V53. ConvertItem copies the enable switch of both the
' admission and the rejection rules. It then appends each of their address ranges to the matching
' V53 list, converting them one at a time through ConvertList.
Namespace V71toV53.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' 用途　　:　宛先を変換
        ''' 　パラメータ
        ''' 　　Source：変換するデータ
        ''' 　　dest：変換されたデータ
        ''' 戻り値：なし
        ''' </summary>
        ''' <param name="source">ユニティ型宛先</param>
        ''' <param name="dest">ユニティ型宛先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            Dim intLoop As Integer = 0

            ' A dest that is passed in is filled rather than replaced.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' 受領条件
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not swapped in. Entries already in dest's list stay
                    ' ahead of the copied ones, so calling this twice on the same dest lists each
                    ' range twice. An empty source list adds nothing.
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intLoop)))
                    Next

                End With

                ' 拒否条件
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intLoop)))
                    Next

                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' ”IP Address Filtering受領条件/拒否条件”以外
        ''' 受領条件リスト・拒否条件リストのデータ構成が異なるため 
        ''' 別処理のリスト取込み処理を利用
        ''' </summary>
        ''' <param name="sourceList">変換元 2.30</param>
        ''' <returns></returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite its name, this converts a single range: Index, StartAddress and EndAddress
            ' are copied unchanged into a new object.
            Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
