' Converts V50 group address entries to V41 ones, as a list or singly. Each destination starts
' from V41 defaults and receives the group number, name, send group, member address numbers,
' model, referrer licence and edit flag.
Imports V50Common = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV41.Common

Namespace V50toV41.Address
	Public Class CGroupAbbr
		Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CGroupAbbrCollection) As DataObjectV41.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV41.Device.Address.CGroupAbbrCollection
			For Each source As DataObjectV50.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))

			Next
			Return destList
		End Function
		Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CGroupAbbr) As DataObjectV41.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV41.Device.Address.CGroupAbbr
			'デフォルト値
			dest.SetDefault(True)

			'項目差異なし
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			'アドレスNo
			dest.AbbrNoList = New DataObjectV41.Device.Address.Parameter.CAbbrNoList
			' Any member list left by SetDefault is replaced with a new list, which is filled in
			' source order; an empty source list yields an empty one.
			For Each AbbrNo As String In source.AbbrNoList
				dest.AbbrNoList.Add(AbbrNo)
			Next

			'所属アドレスブック
			dest.Model = source.Model

			'リファラー
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			' All three referrer values come straight from the source, unlike the abbreviated
			' address converter, which fixes two of them.
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = V50Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace
