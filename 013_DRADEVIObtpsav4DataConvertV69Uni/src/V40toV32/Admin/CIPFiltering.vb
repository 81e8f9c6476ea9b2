' Converts V40 IP filtering settings to the V32 form by forwarding to the matching converter in
' the v4 V40 conversion library. ConvertItem handles the whole setting, with dest passed ByRef so
' the library's result can replace the caller's variable. ConvertList handles one filtering
' address range, despite its name.
Namespace V40toV32.Admin
Public Class CIPFiltering


	''' <summary>
	''' Admin=>IPFilteringの変換
	''' </summary>
	''' <param name="source"></param>
	''' <param name="dest"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
									   ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
										As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

		Return v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertItem(source, dest)
	End Function
	''' <summary>
	''' Admin=>ネットワーク=> IPFiltering=>Listの変換
	''' </summary>
	''' <param name="sourceList"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
									  ) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

		Return v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertList(sourceList)

	End Function


End Class
End Namespace
