' Converts V52 IP-filtering settings into their V72 form: an admission list and a rejection list,
' each an enable switch plus address ranges. ConvertItem copies both switches and turns every
' range into a new V72 range through ConvertList, keeping the order.
Imports DRADEVIO.bt.psa.v4

Namespace V52toV72.Admin
    ''' <summary>
    '''  Class for convert IP filtering
    ''' </summary>
    Public Class CIPFiltering

#Region "ConvertItem"
        ''' <summary>
        ''' Convert IP filtering information
        ''' </summary>
        ''' <param name="source">Original object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' dest is ByRef, so a created object also reaches the caller's variable; a supplied
            ' dest must already hold Admission and Rejection objects.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                '承認リスト
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced: if dest already holds entries, the
                        ' source ranges follow them, so two existing ranges plus three source
                        ' ranges give five.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                '拒否リスト
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Index, StartAddress and EndAddress are copied unchanged into a new object, so the
            ' result is never the source instance itself.
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {
                .Index = sourceList.Index,
                .StartAddress = sourceList.StartAddress,
                .EndAddress = sourceList.EndAddress
            }

        End Function
#End Region

    End Class
End Namespace
