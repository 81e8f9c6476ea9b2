' Converts V65 IP filtering settings, an allow list and a deny list of address ranges, into the
' V66 form. ConvertItem copies each list's enable flag and passes every range through ConvertList.
' ConvertList builds a new V66 range from the source range's index, start address and end address.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace V65toV66.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリングのデータを変換します
        ''' </summary>
        ''' <param name="source">変換元のIPフィルタリングのデータが格納されたフォーム</param>
        ''' <param name="dest">変換された新しいIPフィルタリングデータを格納するフォーム</param>
        ''' <returns>変換された新しいIPフィルタリングデータをフォームごと返す</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering

            Dim idx As Integer = 0

            ' A new object is created only when dest is Nothing; because dest is ByRef, the
            ' caller's variable then refers to it.
            If IsNothing(dest) = True Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                ' IP 許可アドレス設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to whatever the destination list already holds, so
                    ' existing entries stay, and converting twice into the same dest duplicates
                    ' them. An empty source list skips the loop.
                    For idx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
                    Next
                End With

                ' IP 拒否アドレス設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For idx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
                    Next
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObject.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each source range gets its own new V66 range. The Index value is copied as it is,
            ' not renumbered by list position.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class

End Namespace
