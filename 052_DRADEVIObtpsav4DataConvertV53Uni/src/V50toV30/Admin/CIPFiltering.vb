' Copies a V5.0 IP filtering setting into the V3.0 structure field by field, without chaining
' other converters. This covers the admission and rejection switches and their address range
' lists.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Imports DatObjV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DatObjV30P = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace V50toV30.Admin
Public Class CIPFiltering
#Region "<< バージョン更新された内容を含めて変換 >>"

#Region "<< Declare >>"
#Region "From V5.0"
    ''' <summary>
    ''' IPフィルタリング設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As DatObjV30.CIPFiltering) As DatObjV30.CIPFiltering
        Dim intCount As Integer = 0

        'nullなら
        If dest Is Nothing Then
            ' dest is ByRef, so this newly made object is also written back to the caller's
            ' variable.
            dest = New DatObjV30.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended, not replaced, so a dest already holding 2 admission ranges
                ' ends with 5 after a source with 3. An empty source list adds nothing.
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                Next
            End With
        End With

        ' Assigning to the function name returns the same object that dest now refers to.
        ConvertItem = dest
    End Function

    ''' <summary>
    ''' Each call yields a new V3.0 range with Index, start and end copied as is, so Index is not
    ''' renumbered to match the range's position in dest.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DatObjV30P.CFilteringAddressRange
        Dim oFiltering As New DatObjV30P.CFilteringAddressRange
        With oFiltering
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        ConvertList = oFiltering
    End Function
#End Region
#End Region
#End Region

End Class
End Namespace
