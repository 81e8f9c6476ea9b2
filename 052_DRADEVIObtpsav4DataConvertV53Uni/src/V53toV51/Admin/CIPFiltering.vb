' Converts the V53 administrator network IP-filtering settings, with their admission and rejection
' sections, into the V51 form. ConvertItem fills a destination supplied by the caller, or a new
' one when that is Nothing. It copies each section's enable flag and appends every address range
' after converting it with ConvertList.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV51.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV51.Common.CCommon

Namespace V53toV51.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 管理者設定　ネットワーク設定の変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' dest is passed ByRef, so a newly created object reaches the caller through the
            ' argument as well as through the return value.
            If dest Is Nothing Then dest = New DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            With dest

                'CAdmission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended rather than replaced, so entries already in dest stay in
                    ' front: a dest holding 2 admission ranges and a source holding 3 ends with 5.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                'CRejection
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
        ''' 管理者設定　ネットワーク設定の変換
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                       As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite its name, ConvertList converts one range, and it builds a fresh V51 object
            ' on every call from the index and the start and end addresses.
            Dim dest As New DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest

        End Function

    End Class
End Namespace
