Imports DRADEVIO.BizCore.v1.Data

Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V50toV54.Common

Namespace V50toV54.Address
	' ********************************************************************************
	'  Class Name			: CProgramKey.vb
	'  Outline				: CProgramKey.vb class implementation
	'  Date creation		: 2010/05/14
	'  Last modification	: -
	'  Remarks				: - 
	' ********************************************************************************

	Public Class CProgramKey

		Public Shared Function Convert(ByVal sourceList As V50.Device.Address.CProgramKeyCollection) As V54.Device.Address.CProgramKeyCollection

			' 変換オブジェクトの準備
			Dim destList As New V54.Device.Address.CProgramKeyCollection

			' Copy
			For Each source As V50.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' Every program key is converted and none is filtered. Defaults are set first, then the
		''' reflection transfer copies source values over them.
		''' </summary>
		Public Shared Function Convert(ByVal source As V50.Device.Address.CProgramKey) As V54.Device.Address.CProgramKey

			' 変換オブジェクトの準備
			Dim dest As New V54.Device.Address.CProgramKey()

			'v50のプロパティにない項目を操作せしつつ、デフォルト値を設定する
			dest.SetDefault(True)

			' Copy
			CTransferByReflection.Transfer(source, CObj(dest))

			' Set after the transfer so the v5.4 mapping of the edit flag is the value kept.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function
	End Class
End Namespace
