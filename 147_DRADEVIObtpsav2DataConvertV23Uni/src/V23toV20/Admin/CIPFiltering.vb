' Converts V23 IP filtering settings into V20 ones. ConvertItem copies the admission and rejection
' switches and passes each address range to ConvertList, which builds a new V20 range from the V23
' index, start address and end address.
Namespace V23toV20.Admin

    ''' <summary>
    ''' IP Filtering V23toV20移行クラス
    ''' </summary>
    ''' <remarks>
    ''' IP Filtering オブジェクトデータの移行を行う。
    ''' </remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IP Filtering移行
        ''' </summary>
        ''' <param name="objV23IPFiltering">V23 IP Filtering</param>
        ''' <param name="objV20IPFiltering">V20 IP Filtering</param>
        Public Overloads Shared Function ConvertItem _
             (ByVal objV23IPFiltering As DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
              , ByRef objV20IPFiltering As DataObject.Device.AdminSetting.Network.CIPFiltering) _
              As DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim intCount As Integer = 0

            ' A Nothing target is created here and, being ByRef, replaces the caller's variable. A
            ' target that is passed in is updated in place.
            If objV20IPFiltering Is Nothing Then objV20IPFiltering = New DataObject.Device.AdminSetting.Network.CIPFiltering

            With objV20IPFiltering

                ' Admission
                With .Admission
                    .IsEnable = objV23IPFiltering.Admission.IsEnable

                    ' Ranges are appended in source order, and nothing is removed first. A target
                    ' that already holds ranges keeps them ahead of the converted ones, and an
                    ' empty V23 list adds nothing.
                    For intCount = 0 To objV23IPFiltering.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(objV23IPFiltering.Admission.AddressRangeList(intCount)))
                    Next intCount
                End With

                ' Rejection
                With .Rejection
                    .IsEnable = objV23IPFiltering.Rejection.IsEnable

                    ' The rejection list follows the same append-only rule as the admission list.
                    For intCount = 0 To objV23IPFiltering.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(objV23IPFiltering.Rejection.AddressRangeList(intCount)))
                    Next intCount
                End With
            End With

            Return objV20IPFiltering

        End Function

        ''' <summary>
        ''' 拒否・許可リスト情報の移行 (単体)
        ''' </summary>
        ''' <param name="objV23FilteringAddressRangeList">設定元拒否・許可リスト情報</param>
        Public Overloads Shared Function ConvertList _
             (ByVal objV23FilteringAddressRangeList As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
             As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call yields a separate V20 range object. Index and addresses are copied as they
            ' are, with no check on their values.
            Dim objV20FilteringAddressRangeList As New DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With objV20FilteringAddressRangeList
                .Index = objV23FilteringAddressRangeList.Index
                .StartAddress = objV23FilteringAddressRangeList.StartAddress
                .EndAddress = objV23FilteringAddressRangeList.EndAddress
            End With

            Return (objV20FilteringAddressRangeList)

        End Function

    End Class

End Namespace
