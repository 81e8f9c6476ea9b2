' Converts V345 program-key records into V50 records. Each record is defaulted, filled by
' reflection and then given an edit flag mapped through Common.CCommon.GetEditFlag. The list
' overload converts every entry in order.
Namespace V345toV50.Address

	''' <summary>
	''' プログラムキークラス
	''' </summary>
	''' <remarks>
	''' 短縮データの新旧バージョン変換処理を行う
	''' </remarks>
	Public Class CProgramKey

		''' <summary>
		''' リストのデータ変換を行う
		''' </summary>
		''' <param name="sourceList">対象データリスト</param>
		''' <returns>変換後のデータリスト</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CProgramKeyCollection) As DataObjectV50.Device.Address.CProgramKeyCollection
			Dim destList As New DataObjectV50.Device.Address.CProgramKeyCollection
			For Each source As DataObjectV345.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' 単品のデータ変換を行う
		''' </summary>
		''' <param name="source">対象データ</param>
		''' <returns>変換後のデータ</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CProgramKey) As DataObjectV50.Device.Address.CProgramKey
			Dim dest As New DataObjectV50.Device.Address.CProgramKey

			' Defaults come before the transfer, so anything the transfer does not write keeps its
			' default.
			dest.SetDefault(True)
			CTransferByReflection.Transfer(source, CObj(dest))

			'変更管理情報引き継ぎ
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class
End Namespace
