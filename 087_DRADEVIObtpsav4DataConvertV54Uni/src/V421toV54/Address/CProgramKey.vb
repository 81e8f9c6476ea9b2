' Converts V421 program-key records into new V54 objects, one at a time or as a whole collection.
' The collection overload converts each item in enumeration order through the single-item
' overload. That overload applies V54 defaults, passes source and destination to
' CTransferByReflection.Transfer, and last sets the edit flag through Common.CCommon.GetEditFlag.
Namespace V421toV54.Address
''' -----------------------------------------------------------------------------
''' Project	 : SETTING_COLLECTION
''' Class	 : DataConvertV54.UnityToUnity.V421toV54.Address.CProgramKey
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' CProgramKeyのデータコンバートをするクラス
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CProgramKey

#Region "Public Method"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データコレクションを変換する（Optimam用）
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns>変換後のデータコレクション</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection

		Dim dest As New DataObjectV54.Device.Address.CProgramKeyCollection

		' An empty source list gives an empty collection; a Nothing list cannot be enumerated.
		For Each item As DataObjectV421.Device.Address.CProgramKey In sourceList
			dest.Add(CProgramKey.Convert(item))
		Next

		Return dest

	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' データを変換する（Optimam用）
	''' </summary>
	''' <param name="source">変換元</param>
	''' <returns>変換後のデータ</returns>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CProgramKey) As DataObjectV54.Device.Address.CProgramKey

		Dim dest As New DataObjectV54.Device.Address.CProgramKey()

		' Defaults come first so that the transfer that follows writes over them, not the other
		' way round.
		dest.SetDefault(True)

		CTransferByReflection.Transfer(source, CObj(dest))

		' EditFlag is set after the transfer so that the converted value is the one left on dest,
		' whatever the transfer wrote there.
		With dest
			'編集フラグ
			.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
		End With

		Return dest
	End Function

#End Region

End Class
End Namespace
