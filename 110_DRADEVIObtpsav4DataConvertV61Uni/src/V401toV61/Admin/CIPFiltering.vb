' Converts IP address filtering settings from V401 to V61. ConvertItem copies the enable flag of
' the admission and the rejection settings. It also appends each of their address ranges,
' converted by ConvertList, in source order.
Namespace V401toV61.Admin

    ''' <summary>
    ''' Address Filterクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 変換関数
        ''' </summary>
        ''' <param name="source">変換元設定</param>
        ''' <param name="dest">変換先設定</param>
        ''' <returns>変換後設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim listIndex As Integer = 0

            ' A dest that is passed in is filled rather than replaced. Its range lists are
            ' appended to, not cleared, so any ranges it already holds stay ahead of the converted
            ' ones.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                '＜To Dest＞'
                '2008/11/20　Admission　BEGIN
                With .Admission
                    ' An empty source range list gives no iterations, since the loop runs from 0
                    ' to -1.
                    .IsEnable = source.Admission.IsEnable
                    '2016/03/03 BEGIN
                    For listIndex = 0 To source.Admission.AddressRangeList.Count() - 1
                        '2016/03/03 END

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(listIndex)))
                    Next
                End With
                '2008/11/19　Rejection　BEGIN
                With .Rejection
                    ' The rejection ranges are converted the same way, independently of the
                    ' admission ranges.
                    .IsEnable = source.Rejection.IsEnable
                    '2016/03/03 BEGIN
                    For listIndex = 0 To source.Rejection.AddressRangeList.Count() - 1
                        '2016/03/03 END

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(listIndex)))
                    Next
                End With
                '2008/11/19　Rejection　END
                '2008/11/20

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Rejectionリスト変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元Rejectionリスト</param>
        ''' <returns>変換後Rejectionリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes a single range, not a list, and returns a new V61 range with Index,
            ' StartAddress and EndAddress copied unchanged.
            Dim dest As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            dest = New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest

        End Function

    End Class

End Namespace
