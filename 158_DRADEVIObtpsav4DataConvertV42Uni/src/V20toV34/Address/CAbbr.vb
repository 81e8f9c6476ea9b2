' Converts version 2.0 短縮 address entries and their collections into version 3.4 objects. The
' chain has three steps: 2.0 to 2.3, 2.3 to 3.0, then straight from 3.0 to 3.4 with no 3.2 step.
' The 2.0 to 2.3 step comes from the v2 converters and the later two from the v4 converters. Each
' call builds its intermediates inline, and the class keeps no state.
Option Strict On
Option Explicit On
Option Infer Off
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V20toV34.Address
	Public Class CAbbr

#Region " Confluence Publics "

		''' <summary>
		''' 短縮情報のコレクションを作成する（メモリイメージ）
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換先コレクション</returns>
		Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection) As v4.DataObjectV34.Device.Address.CAbbrCollection

			' The outer call jumps from 3.0 directly to 3.4, so the 2.3 and 3.0 collections are
			' the only intermediates.
			Return v4.DataConvertV42.UnityToUnity.V30toV34.Address.CAbbr.CreateCollection( _
				v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
				v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

		End Function

		''' <summary>
		''' 短縮情報のコレクションを移し替える（メモリイメージ）
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <param name="destList">変換先コレクション</param>
		''' <param name="intStartIndex">移し替えを開始するインデックス（ゼロオリジン）</param>
		''' <returns>変換先コレクションの最終インデックス（ゼロオリジン）</returns>
		Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, _
														ByRef destList As v4.DataObjectV34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

			'変換の流れ　20->23->30->34
			Dim dstDataObject As v3.DataObjectV30.Device.Address.CAbbrCollection

			'v2.3 ---> v3.0 に変換する
			dstDataObject = v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
				v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

			' dstDataObject holds the complete 3.0 collection. Only this final step writes into
			' destList, starting at intStartIndex, and it supplies the returned index.
			Return v4.DataConvertV42.UnityToUnity.V30toV34.Address.CAbbr.MoveCollection(dstDataObject, destList, intStartIndex)

		End Function

		''' <summary>
		''' 短縮情報を変換する
		''' </summary>
		Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.Address.CAbbr, ByRef dest As v4.DataObjectV34.Device.Address.CAbbr) As v4.DataObjectV34.Device.Address.CAbbr

			' Both intermediate destinations are Nothing, so the caller's dest first appears at
			' the 3.0 to 3.4 step.
			Return v4.DataConvertV42.UnityToUnity.V30toV34.Address.CAbbr.ConvertItem( _
				v4.DataConvertV42.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
				v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

		End Function

#End Region

#Region " Confluence Privates "

#End Region

	End Class
End Namespace
