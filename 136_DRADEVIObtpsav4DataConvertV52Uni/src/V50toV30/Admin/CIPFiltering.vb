' Converts v50 IP filtering settings into v30 form field by field. ConvertItem copies the enable
' flag of the admission and rejection sections and runs each of their address ranges through
' ConvertList. ConvertList builds one v30 range from the source's index, start address and end
' address.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V50toV30.Admin
    ''' <summary>IPFiltering情報を変換する</summary>
	Public Class CIPFiltering
        ''' <summary>
        ''' IPFiltering情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' One counter serves both loops; each For resets it to 0, so the rejection loop is
            ' unaffected by the admission loop.
            Dim i As Integer = 0

            ' dest is ByRef, so a v30 object created here is also seen by the caller, while an
            ' existing dest is updated in place.
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced. A dest that already held 1 admission
                    ' range, given a source with 2, ends with 3. An empty source list runs the
                    ' loop zero times, but IsEnable is still copied.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' source.Rejection is dereferenced directly, so source and both of its
                    ' sections must be non-Nothing.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IP Address List の変換
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new v30 range is made on every call, so each range added to dest is a separate
            ' object built from the three copied fields.
            Dim destList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
