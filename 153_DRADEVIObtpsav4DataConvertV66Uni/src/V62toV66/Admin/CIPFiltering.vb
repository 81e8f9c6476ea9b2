' Converts V62 IP filtering settings to V66. ConvertItem copies the enable flags of the admission
' and rejection settings and passes each address range through ConvertList. ConvertList builds a
' new V66 range from Index, StartAddress and EndAddress.
Namespace V62toV66.Admin
	Public Class CIPFiltering
#Region "Methods"
		''' <summary>
		''' 単一項目変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <param name="dest">更新後データ</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DataObjectV66.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' A Nothing dest gets a new object, which the caller also sees through ByRef.
            If (dest Is Nothing) Then
				dest = New DataObjectV66.Device.AdminSetting.Network.CIPFiltering
			End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the existing list on dest rather than replacing it,
                    ' so a dest passed in with entries keeps them ahead of the converted ones. An
                    ' empty source list adds nothing.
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
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
#End Region
	End Class
End Namespace
