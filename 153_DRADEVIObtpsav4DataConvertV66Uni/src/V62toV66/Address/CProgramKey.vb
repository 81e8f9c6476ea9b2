' Converts V62 CProgramKey records to V66, either singly or as a whole collection in source order,
' without filtering. Each item starts from SetDefault(True) values and is filled by
' CTransferByReflection.Transfer. EditFlag is then set from GetEditFlag, so the mapped flag is the
' final value.
Namespace V62toV66.Address
	Public Class CProgramKey
#Region "Method"
		''' <summary>
		''' コレクション変換
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換後コレクション</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection
			Dim convertedList As New DataObjectV66.Device.Address.CProgramKeyCollection

			' An empty source gives an empty collection.
			For Each source As DataObjectV62.Device.Address.CProgramKey In sourceList
				convertedList.Add(Convert(source))
			Next

			Return convertedList
		End Function

		''' <summary>
		''' 単一項目変換
		''' </summary>
		''' <param name="source">変換元データ</param>
		''' <returns>変換後データ</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)


			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
#End Region
	End Class
End Namespace
