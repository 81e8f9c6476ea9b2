' Converts IP filtering settings from V612 to V62. ConvertItem copies the enable flag of the
' admission and rejection lists, and appends each source address range after converting it with
' ConvertList.
Option Strict Off
Option Explicit On

Namespace V612toV62.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' インスタンスの変換処理
    ''' </summary>
    ''' <param name="source">コピー元インスタンス</param>
    ''' <returns>出力先インスタンス</returns>
    ''' <remarks></remarks>
    ''' <history></history>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV62.Device.AdminSetting.Network.CIPFiltering) As DataObjectV62.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0
        ' A caller-supplied dest is reused as it is. Its Admission and Rejection objects and their
        ' AddressRangeList must already exist, since only dest itself is created here.
        If dest Is Nothing Then
            'イーサネット設定出力先インスタンス作成
            dest = New DataObjectV62.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            'IPv4
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended rather than replaced: a reused dest with two admission
                ' ranges and a source with three ends with five. A source with no ranges runs the
                ' loop zero times.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call builds a new range object holding Index, StartAddress and EndAddress exactly
        ' as the source gives them.
        Dim destList As New DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function

End Class
End Namespace
