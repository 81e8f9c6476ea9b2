' Converts V40 IP filtering settings into V5211 objects: an admission list and a rejection list of
' address ranges, each with an enable switch. ConvertItem copies the two enable flags and calls
' ConvertList once per range to build each V5211 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Namespace V40tov5211.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' CIPFilteringの変換
        ''' </summary>
        ''' <param name="source"> Unity V4 - IPフィルタリングオブジェクト</param>
        ''' <param name="dest">V5211 - IPフィルタリングオブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V5211.Device.AdminSetting.Network.CIPFiltering) As V5211.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' When dest is Nothing, a new object is created. Because dest is ByRef, that object is
            ' handed back to the caller as well as returned.
            If dest Is Nothing Then
                dest = New V5211.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's existing list without clearing it, so a dest
                    ' that already holds ranges ends up with those plus the converted ones. Source
                    ' order is kept, and an empty source list adds nothing.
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
        ''' CIPFiltering の連想配列の変換
        ''' </summary>
        ''' <param name="source"> Unity V4 - アドレス範囲オブジェクト</param>
        ''' <returns>V5211 - アドレス範囲オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A fresh range object is made on each call, so no V5211 range is shared between the
            ' two lists. Index is copied rather than renumbered, so it keeps the source's value
            ' whatever position the range takes in the list.
            Dim destA As New V5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destA
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With
            Return destA

        End Function
    End Class
End Namespace
