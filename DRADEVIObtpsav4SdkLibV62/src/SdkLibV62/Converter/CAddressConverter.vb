Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace SdkLibV62.Converter
	''' <summary>
	''' Sets the write flags on the scan settings in place. Nothing is read from the device.
	''' </summary>
	Public Class CAddressConverter


#Region "Setting to Local Data"

		''' -----------------------------------------------------
		''' <summary>
		''' 指定の先からSDK側の設定値へデータを反映
		''' </summary>
		''' <param name="dest">反映してほしいデータ／コピー用の変数を渡してね</param>
		''' <remarks>
		''' </remarks>
		''' -----------------------------------------------------
		Public Shared Sub SetToScanSettingFromSdk(ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CScan)

			Dim nSubjectNo As Integer
			Dim nContentNo As Integer
			Dim nPrefixIdx As Integer
			Dim nSuffixIdx As Integer

			' Subject and content entries become Registered (as loaded) only when IsEntry is set. Every
			' other entry is reset to NotRegistered, so no flag from an earlier pass survives.
			For nSubjectNo = 0 To CInt(dest.SubjectSettingList.Count - 1)
				If dest.SubjectSettingList(nSubjectNo).IsEntry Then
					dest.SubjectSettingList(nSubjectNo).EditFlag = EEditFlag.Registered
				Else
					dest.SubjectSettingList(nSubjectNo).EditFlag = EEditFlag.NotRegistered
				End If
			Next nSubjectNo

			For nContentNo = 0 To CInt(dest.ContentSettingList.Count - 1)
				If dest.ContentSettingList(nContentNo).IsEntry Then
					dest.ContentSettingList(nContentNo).EditFlag = EEditFlag.Registered
				Else
					dest.ContentSettingList(nContentNo).EditFlag = EEditFlag.NotRegistered
				End If
			Next nContentNo

			For nPrefixIdx = 0 To CInt(dest.PrefixSettingList.Count - 1)
				' A prefix that is Nothing or empty counts as unset and is NotRegistered. Any other
				' text, even spaces, is marked Registered. Suffixes follow the same rule.
				If dest.PrefixSettingList(nPrefixIdx).Prefix Is Nothing OrElse "".Equals(dest.PrefixSettingList(nPrefixIdx).Prefix) Then
					dest.PrefixSettingList(nPrefixIdx).EditFlag = EEditFlag.NotRegistered
				Else
					dest.PrefixSettingList(nPrefixIdx).EditFlag = EEditFlag.Registered
				End If
			Next nPrefixIdx

			For nSuffixIdx = 0 To CInt(dest.SuffixSettingList.Count - 1)
				If dest.SuffixSettingList(nSuffixIdx).Suffix Is Nothing OrElse "".Equals(dest.SuffixSettingList(nSuffixIdx).Suffix) Then
					dest.SuffixSettingList(nSuffixIdx).EditFlag = EEditFlag.NotRegistered
				Else
					dest.SuffixSettingList(nSuffixIdx).EditFlag = EEditFlag.Registered
				End If
			Next nSuffixIdx

		End Sub
#End Region

	End Class
End Namespace
