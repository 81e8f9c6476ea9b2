' Converts V345 program-key records into newly created V54 objects, either singly or as a
' collection. The collection overload calls the item overload for each source entry in order. The
' item overload defaults a new object, lets CTransferByReflection.Transfer fill it from the
' source, and then sets the edit flag through CCommon.GetEditFlag.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V345toV54.Common

Namespace V345toV54.Address

	''' <summary>プログラムキーコンバーター </summary>
	''' <remarks>プログラムキー情報のコンバーター
	''' </remarks>
	Public Class CProgramKey
		''' <summary> プログラムキーコレクションの変換 </summary>
		''' <param name="sourceList">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks>変換先オブジェクトはnewで生成して返す</remarks>
		Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection
			Dim objDest As New DataObjectV54.Device.Address.CProgramKeyCollection

			Dim sourceChild As DataObjectV345.Device.Address.CProgramKey
			For Each sourceChild In sourceList
				objDest.Add(Convert(sourceChild))
			Next

			Return objDest

		End Function

		''' <summary> プログラムキーの変換 </summary>
		''' <param name="source">変換元オブジェクト</param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks></remarks>
		Public Overloads Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CProgramKey) As DataObjectV54.Device.Address.CProgramKey
			Dim objTmp As Object
			Dim objDest As New DataObjectV54.Device.Address.CProgramKey

			' Defaults go on before the transfer, so any field the transfer does not write keeps
			' its default.
			objDest.SetDefault(True)
			objTmp = objDest
			' Transfer receives the destination through an Object-typed variable. The edit flag is
			' set only after the transfer, so the converted value replaces anything the transfer
			' wrote there.
			CTransferByReflection.Transfer(source, objTmp)

			'Static２対応 ADD BEGIN 2009.01.22
			objDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			'Static２対応 ADD END 2009.01.22

			Return objDest

		End Function

	End Class
End Namespace
