' Converts V53 IP filtering settings to V32. ConvertItem copies the enable flag of the admission
' list and of the rejection list, and turns each address range into a new V32 range through
' ConvertList, which copies its index, start address and end address.
Namespace V53toV32.Admin
Public Class CIPFiltering
#Region "機能"
    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="source">D53オブジェクト</param>
    ''' <param name="dest">V32オブジェクト</param>
    ''' <returns>変換後dest</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
        ' The same counter is reused for both range loops; an empty range list runs zero
        ' iterations.
        Dim i As Integer = 0
        'インスタンス未生成なら新規生成
        If (dest Is Nothing) Then dest = New v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

        With dest
            '通信元IP制限
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, so when a non-empty dest is passed in, its existing ranges
                ' stay in front of the converted ones rather than being replaced.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            '通信先IP制限
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 無条件コピー
    ''' </summary>
    ''' <param name="sourceList">D53オブジェクト</param>
    ''' <returns>V32オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        'コレクションオブジェクトの生成
        Dim destList As New v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call creates a separate V32 range object, so source and destination ranges are
        ' never the same instance.
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return destList
    End Function
#End Region
End Class
End Namespace
