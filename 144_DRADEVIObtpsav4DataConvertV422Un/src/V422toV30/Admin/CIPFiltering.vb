' Converts IP filtering settings from v422 to v30 by mapping fields directly. ConvertItem copies
' the enable flag of both the admission and the rejection settings and converts each of their
' address ranges through ConvertList. ConvertList copies one range's index, start address and end
' address into a new v30 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V422toV30.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IPフィルタリングに関する設定を変換する
    ''' </summary>
    ''' <param name="source">変換元のIPフィルタリング情報(v422)</param>
    ''' <param name="dest">変換先のIPフィルタリング情報(v30)</param>
    ''' <returns>変換後のIPフィルタリング情報(v30)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                       As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' 未設定
        If dest Is Nothing Then
            ' dest is ByRef, so the object created here also replaces the caller's Nothing.
            dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest

            ' 許可アドレス
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For intIndex As Integer = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended without clearing the list first, so a dest that already
                    ' holds 1 range ends with 3 after 2 are converted. An empty source list adds
                    ' nothing.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                Next
            End With
            ' 拒否アドレス
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intIndex As Integer = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                Next
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' アドレスフィルタリング設定を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元アドレスフィルタリング設定(v422)</param>
    ''' <returns>変換先アドレスフィルタリング設定(v30)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim newInfoV30 As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With newInfoV30
            ' The index is copied as it is, not renumbered, so appended ranges keep their v422
            ' index values.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return newInfoV30

    End Function

End Class
End Namespace
