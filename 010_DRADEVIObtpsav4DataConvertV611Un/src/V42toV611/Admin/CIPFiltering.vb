' Converts V42 IP filtering settings into V611 form: an admission part and a rejection part, each
' with an enable flag and a list of address ranges. ConvertItem fills a given or new V611
' CIPFiltering and calls ConvertList once per range to build each V611 range object.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network

Namespace V42toV611.Admin

    ''' <summary>
    ''' 名称:CIPFilteringクラス
    ''' 機能説明:
    '''    V42 CIPFilteringクラスをV611 CIPFilteringクラスに変換する
    '''    V42 CFilteringAddressRangeをV611 CFilteringAddressRangeに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 機能:V42→V611 CIPFiltering変換処理
        ''' </summary>
        ''' <param name="source">[I/ ]V42 CIPFilteringオブジェクト</param>
        ''' <param name="dest">[I/O]V611 CIPFilteringオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As V42.CIPFiltering, _
                                           ByRef dest As V611.CIPFiltering) As V611.CIPFiltering
            Dim intLoop As Integer = 0

            ' dest is ByRef, so a caller passing a variable holding Nothing receives the new
            ' object in it as well as in the return value.
            If (dest Is Nothing) Then
                dest = New V611.CIPFiltering
            End If

            With dest
                '指定したIPアドレス以外を受信する設定(Admission プロパティ)
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to dest's existing list, which is not cleared. Calling
                    ' this twice on the same dest, or with a dest that already holds ranges,
                    ' leaves the old ranges in front of the new ones. An empty source list adds
                    ' nothing.
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next
                End With

                '指定したIPアドレスからの受信を拒否する設定(Rejection プロパティ)
                With .Rejection
                    ' The same rule applies here as for Admission: rejection ranges are appended
                    ' after any existing ones, in source order.
                    .IsEnable = source.Rejection.IsEnable
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 機能:V42→V611 CFilteringAddressRange変換処理
        ''' </summary>
        ''' <param name="sourceList">[I/ ]V42 CFilteringAddressRangeオブジェクト</param>
        ''' <returns>変換したV611オブジェクト</returns>
        ''' <remarks>
        ''' 概要:
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As V42.Parameter.CFilteringAddressRange) _
                                           As V611.Parameter.CFilteringAddressRange
            ' Handles a single range, not a list. A new V611 object gets the source's Index,
            ' StartAddress and EndAddress, so Index travels with the range and does not depend on
            ' its position in the list.
            Dim destList As New V611.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
