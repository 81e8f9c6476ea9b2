' Converts V34 abbreviated address entries to the V41 form. Each public call is handed straight to
' the method of the same name in DataConvertV41.UnityToUnity.V34toV41.Address.CAbbr. The private
' send-mode check is the only logic kept in this class.
Imports DRADEVIO.bt.psa.v4.DataConvertV41

#Region " 定型文 "
Namespace V34toV41.Address
	''' <summary>
	''' Car短縮先 データ構造変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CAbbr

		#Region "Function"

		#Region "CreateCollection"
		''' <summary>コレクション作成</summary>
		''' <param name="sourceList">登録内容</param>
		''' <returns>コレクション</returns>
		''' <remarks></remarks>
		Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
			' The result is whatever the V41 converter builds; what happens on an empty or Nothing
			' list is decided there.
			Return DataConvertV41.UnityToUnity.V34toV41.Address.CAbbr.CreateCollection(sourceList)
		End Function
		#End Region

		#Region "MoveCollection"
		''' <summary>内部データの更新</summary>
		''' <param name="sourceList">更新データ</param>
		''' <param name="destList">現在データ</param>
		''' <param name="intStartIndex">移行開始位置</param>
		''' <returns>移行件数</returns>
		'''------------------------------------------------------------------------------------------------
		Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, _
																					 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
																					 ByVal intStartIndex As Integer) As Integer
			' destList is passed on ByRef, so the caller sees any collection the delegate puts in
			' its place. The moved count is returned unchanged.
			Return DataConvertV41.UnityToUnity.V34toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
		End Function
		#End Region

		#Region "IsEnableSendMode"
		''' <summary>
		''' 現在の短縮先の設定からSendModeを取得し、対象設定がサポートしているかどうかを判断
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <returns>サポート可否</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Private Shared Function IsEnableSendMode(ByVal source As DataObjectV34.Device.Address.CAbbr) As Boolean

			' Support is assumed unless the send mode matches a case below.
			Dim IsSapport As Boolean = True

			' Only the NotRegistered send mode turns the answer to False; every other mode reports
			' support.
			Select Case source.WhatIsMySendMode()

				Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
					IsSapport = False

				Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
					IsSapport = False

				Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.SendModeType.NotRegistered
					IsSapport = False

			End Select

			Return IsSapport

		End Function
		#End Region

		#Region "ConvertItem"
		''' <summary>
		''' [機能説明]  Axis3000CB3 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.Address.CAbbr, _
																			 ByRef dest As DataObjectV41.Device.Address.CAbbr _
																			 ) As DataObjectV41.Device.Address.CAbbr
			' dest is forwarded ByRef, so an instance created by the delegate also reaches the
			' caller's variable.
			Return DataConvertV41.UnityToUnity.V34toV41.Address.CAbbr.ConvertItem(source, dest)

		End Function

		#End Region

		#End Region
	End Class

End Namespace
#End Region
