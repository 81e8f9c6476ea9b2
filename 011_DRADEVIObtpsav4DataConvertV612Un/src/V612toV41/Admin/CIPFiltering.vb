' Converts the V612 IP filtering setting into the V41 model; the setting is an admission list and
' a rejection list of address ranges, each list with its own on/off flag. ConvertItem copies each
' flag and hands every range to ConvertList, which builds a new V41 range from its index, start
' address and end address.
Imports DRADEVIO.bt.psa.v4.DataConvertV612
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V612toV41.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IFilteringSetting を変換
    ''' </summary>
    ''' <param name="source">変換元のモデル</param>
    ''' <param name="dest">変換先のモデル(Nothingの場合はNewする)</param>
    ''' <returns>変換後のセッティングモデル(Nothingの場合はNewしたもの)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V612.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As V41.AdminSetting.Network.CIPFiltering) As V41.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        ' Because dest is ByRef, a destination created here is also seen by the caller.
        If dest Is Nothing Then
            dest = New V41.AdminSetting.Network.CIPFiltering
        End If

        With dest
            ' Model
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended after any already in dest rather than replacing them: a dest
                ' holding two admission ranges has five after three are converted, and an empty
                ' source list adds none.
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

    ''' <summary>
    ''' CFilteringAddressRangeをコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元のデータ</param>
    ''' <returns>変換されたデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As V612.AdminSetting.Network.Parameter.CFilteringAddressRange) As V41.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim result As New V41.AdminSetting.Network.Parameter.CFilteringAddressRange

        With result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result

    End Function

End Class
End Namespace
