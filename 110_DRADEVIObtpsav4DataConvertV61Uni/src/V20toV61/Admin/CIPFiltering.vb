' Converts IP filtering settings from the v2.0 object model to v6.1. CIPFiltering passes its data
' through the v2.3 and v3.0 converters to the v6.1 one. CIPv6Filtering instead maps the v2.0
' Admission and Rejection filters straight into IPv6Admission and IPv6Rejection, using its own
' ConvertList for each address range, with no intermediate versions.
Imports DefAddress = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network
Imports Param = DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter


Namespace V20toV61.Admin

''' <summary>
''' IP Filtering データクラス間の変換を行うクラス.
''' </summary>
''' <remarks>[IP Filtering] データクラス間の変換処理を実装する.</remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' IP Filteringオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">変換前オブジェクト[CIPFiltering]</param>
    ''' <param name="dest">変換後オブジェクト[CIPFiltering]</param>
    ''' <returns>変換後オブジェクト[CIPFiltering]</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As _
                                DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DefAddress.CIPFiltering _
                                ) As DefAddress.CIPFiltering

        'v2.0 => v2.3 => v3.0 => 6.1 で変換する.
        Dim src30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
                     v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                     v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                     Nothing)
        ' Only this final step sees the caller's dest, which is ByRef, so a replacement object
        ' made there reaches the caller.
        Return v4.DataConvertV61.UnityToUnity.V30toV61.Admin.CIPFiltering.ConvertItem(src30, dest)

    End Function

    ''' <summary>
    ''' IP Filteringオブジェクト Listに対する変換処理
    ''' </summary>
    ''' <param name="source">変換前オブジェクト[CFilteringAddressRange]</param>
    ''' <returns>変換後オブジェクト[CFilteringAddressRange]</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                            ) As Param.CFilteringAddressRange

        'v2.0 => v2.3 => v3.0 => 6.1 で変換する.
        Dim src30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
        ' No destination is passed at any step, so each call yields a range object made by the
        ' converters rather than filling one the caller supplies.
        Return v4.DataConvertV61.UnityToUnity.V30toV61.Admin.CIPFiltering.ConvertList(src30)

    End Function


End Class

''' <summary>
''' IPv6 Filtering データクラス間の変換を行うクラス.
''' </summary>
''' <remarks>[IP Filtering] データクラス間の変換処理を実装する.</remarks>
Public Class CIPv6Filtering

    ''' <summary>
    ''' IP Filteringオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">変換前オブジェクト[CIPFiltering]</param>
    ''' <param name="dest">変換後オブジェクト[CIPFiltering]</param>
    ''' <returns>変換後オブジェクト[CIPFiltering]</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As _
                                DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DefAddress.CIPFiltering _
                                ) As DefAddress.CIPFiltering

        'v2.0 => 6.1 で変換する.
        Dim idxNum As Integer = 0
        ' Because dest is ByRef, the new object also replaces the caller's Nothing variable, not
        ' just the return value.
        If dest Is Nothing Then
            dest = New DefAddress.CIPFiltering
        End If

        ' Ranges are appended with Add and existing entries are never cleared. A dest that already
        ' holds ranges keeps them, and converting twice into the same dest duplicates every range.
        With dest
            'IP Address Filter (Admission)
            With .IPv6Admission
                ' The IPv6 enable flags come from the v2.0 Admission and Rejection filters, the
                ' same ones the IPv4 path above reads.
                .IsEnable = source.Admission.IsEnable
                ' アドレス・範囲情報
                For idxNum = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are added in source order. A source list of two ranges gives two new
                    ' entries at the end. With an empty list, the range 0 To -1 runs no iterations
                    ' and only IsEnable changes.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(idxNum)))
                Next
            End With
            'IP Address Filter (Rejection)
            With .IPv6Rejection
                .IsEnable = source.Rejection.IsEnable
                ' アドレス・範囲情報
                For idxNum = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' This is the same append as for Admission, so the Rejection list has the same
                    ' rules on duplicates and empty input.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(idxNum)))
                Next
            End With
        End With
        ' This is the same instance the caller's dest now refers to.
        Return dest

    End Function

    ''' <summary>
    ''' IP Filteringオブジェクト Listに対する変換処理
    ''' </summary>
    ''' <param name="source">変換前オブジェクト[CFilteringAddressRange]</param>
    ''' <returns>変換後オブジェクト[CFilteringAddressRange]</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                            ) As Param.CFilteringAddressRange

        ' A fresh object is made on every call, so converted ranges share no instance with each
        ' other or with an earlier dest.
        Dim dest As New Param.CFilteringAddressRange
        'v2.0 => 6.1 で変換する.
        With dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            ' Only these three values are copied, with no check on address format or on start
            ' versus end order. Any other member keeps the value the new object starts with.
            .EndAddress = source.EndAddress
        End With
        ' A null source throws NullReferenceException at the first copy, before this return.
        Return dest

    End Function

End Class


End Namespace
