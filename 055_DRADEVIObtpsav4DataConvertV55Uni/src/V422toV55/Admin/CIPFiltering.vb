' Converts IP filtering settings from the V422 admin data object to the V55 one. The admission
' section and the rejection section each copy their enabled flag. Each section then rebuilds its
' address range list item by item through ConvertList, which copies Index, StartAddress and
' EndAddress into a new V55 range object.
Option Explicit On 
Option Strict On

Namespace V422toV55.Admin

''' <summary>
''' CIPFiltering 変換クラス
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' 新アーキテクチャークラスから過去のクラスへの要素単位での変換処理を行います。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ。Nothingの場合は新規作成します。</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        Dim intCnt As Integer = 0

        ' Because dest is ByRef, a new object created here is also handed back through the
        ' caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
            '通過
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Converted ranges are appended after any ranges already in dest's list, in source
                ' order. With an empty source list the bound is -1 and the loop does not run.
                For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                Next
            End With
            '拒否
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                ' The rejection ranges are appended the same way as the admission ranges.
                For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                Next
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' A new V55 range object is created for each source range, so the source object is never
        ' shared with the result.
        Dim list As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With list
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return list
    End Function

End Class
End Namespace
