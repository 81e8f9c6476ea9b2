' Converts V422 IP filtering settings into V5211 ones. ConvertItem fills the admission side and
' the rejection side. For each side it copies the enabled flag and appends every address range,
' each converted by ConvertList. ConvertList builds a new range object from one source range by
' copying its index, start address and end address. When an existing dest is passed in, the
' converted ranges are appended after any ranges its lists already hold rather than replacing
' them.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter

Namespace V422tov5211.Admin
    Public Class CIPFiltering

#Region "Method"

        ''' <summary>
        ''' ひとつのデータを変換する
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ　Nothingなら新しく作って返す</param>
        ''' <returns>変換後のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim intIdx As Integer = 0

            ' Because dest is ByRef, the caller's variable receives the new object, and that same
            ' object is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' CAdmission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source range list runs no iterations and leaves the destination
                    ' list as it was.
                    For intIdx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add( _
                        ConvertList(source.Admission.AddressRangeList(intIdx)))
                    Next
                End With

                ' CRejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Reuses intIdx from the admission loop; the For statement resets it to 0.
                    For intIdx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add( _
                        ConvertList(source.Rejection.AddressRangeList(intIdx)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Takes a single range, not a collection, and always returns a new object, so each call
        ''' yields a separate range.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objWork As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With objWork
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return objWork
        End Function

#End Region

    End Class
End Namespace
