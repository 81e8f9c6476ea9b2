' Converts destination group address entries from V345 to V612, either one at a time or as a whole
' collection. The collection overload converts every entry in source order through the
' single-entry overload. That overload sets defaults first and then copies each member explicitly.
' The edit flag is mapped through Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V345toV612.Address

	''' <summary>
	''' 宛先グループアドレス帳 変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CGroupAbbr

		''' <summary>
		''' CGroupAbbrコレクション変換
		''' </summary>
		''' <param name="sourceList">変換元CGroupAbbrコレクションオブジェクト</param>
		''' <returns>変換先CGroupAbbrコレクションオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection

			Dim destList As New DataObjectV612.Device.Address.CGroupAbbrCollection

			For Each source As DataObjectV345.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function

		''' <summary>
		''' CGroupAbbr変換
		''' </summary>
		''' <param name="source">変換元CGroupAbbrオブジェクト</param>
		''' <returns>変換先CGroupAbbrオブジェクト</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr

			Dim dest As New DataObjectV612.Device.Address.CGroupAbbr
			Dim strTempAbb As String

			' Defaults are applied first, so any V612 member not assigned below keeps its default
			' value.
			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo

			dest.Name = source.Name

			dest.SendGroup = source.SendGroup

			' A new list is built and the strings are appended in source order, so dest never
			' holds the source's list object.
			dest.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList()

			For Each strTempAbb In source.AbbrNoList
				dest.AbbrNoList.Add(strTempAbb)
			Next

			dest.Model = source.Model

			' All three ReferLicence members are copied here, whereas CAbbr.ConvertItem fixes two
			' of them to constants.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo

			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel

			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			' The edit flag is mapped through GetEditFlag rather than copied directly.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest

		End Function

	End Class

End Namespace
