' Converts V421 program-key entries to V612. The collection overload converts each source in order
' with no filtering. The item overload starts from SetDefault(True), copies properties with
' CTransferByReflection.Transfer and then maps EditFlag through Common.CCommon.GetEditFlag. This
' order lets the defaults fill whatever the transfer leaves unset and makes the mapped flag the
' final value.
Namespace V421toV612.Address
	Public Class CProgramKey
		''' <summary>
		''' V421のデータをV612へ変換し、格納したCollectionを返します。
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
			Dim DestList As New DataObjectV612.Device.Address.CProgramKeyCollection
			Dim Dest As DataObjectV612.Device.Address.CProgramKey
			For Each Source As DataObjectV421.Device.Address.CProgramKey In sourceList
				DestList.Add(Convert(Source))
			Next

			'Return
			Return DestList
		End Function

		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey

			'返り値インスタンス作成
			Dim Dest As New DataObjectV612.Device.Address.CProgramKey
			Dest.SetDefault(True)

			'リフレクションを利用して各プロパティを転送
			CTransferByReflection.Transfer(source, CObj(Dest))

			'EditFlag
			Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			'返り値
			Return Dest

		End Function
	End Class
End Namespace
