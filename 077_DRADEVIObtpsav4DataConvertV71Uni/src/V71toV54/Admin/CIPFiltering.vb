' Copies IP filtering from V71 to V54. ConvertItem fills the admission and rejection sides of a
' destination object, creating it when the caller passes Nothing. It uses ConvertList to turn each
' V71 address range into a new V54 range with the same index, start and end addresses.
Namespace V71toV54.Admin
''' <summary>
''' Converts IP filtering settings, made up of admission and rejection address ranges, from the V71
''' format to V54.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' パラメータのコピー
    ''' </summary>
    ''' <param name="source">コピー元変数： CIPFiltering</param>
    ''' <param name="dest"> コピー先変数： CIPFiltering</param>
    ''' <returns>コピー先の変数: CIPFiltering</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering _
                                        , ByRef dest As DataObjectV54.Device.AdminSetting.Network.CIPFiltering _
                                        ) As DataObjectV54.Device.AdminSetting.Network.CIPFiltering

        Dim itemCount As Integer = 0

        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Network.CIPFiltering()
        End If

        ' Ranges are appended, not replaced, so a dest that already holds ranges keeps them ahead
        ' of the converted ones. With an empty source list the loop body never runs and only
        ' IsEnable is set.
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For itemCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(itemCount)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For itemCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(itemCount)))
                Next
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts a single range, not a list; ConvertItem calls it once per entry of each side.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim result As New DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result

    End Function
End Class
End Namespace
