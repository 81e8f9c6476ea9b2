' Converts V67 program-key entries into new V69 ones, one per source entry and in source order.
' Each entry is created with defaults from SetDefault(True) and filled by reflection through
' CTransferByReflection.Transfer. It then gets an edit flag mapped by GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V67toV69.Common.CCommon

'----------------------------------------------------------------------
'機能：プログラムキー変換クラスモジュール
'----------------------------------------------------------------------   
Namespace V67toV69.Address
Public Class CProgramKey

#Region "プログラムキーコレクション Convert"

    '----------------------------------------------------------------------
    '機能：コレクションの変換を行う
    '引数：Fromのコレクション
    '戻値：Toのコレクション
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CProgramKeyCollection) As DataObjectV69.Device.Address.CProgramKeyCollection

		Dim programKeyCollection As New DataObjectV69.Device.Address.CProgramKeyCollection
		For Each programKey As DataObjectV67.Device.Address.CProgramKey In sourceList
			programKeyCollection.Add(Convert(programKey))
		Next

		Return programKeyCollection

	End Function

#End Region

#Region "プログラムキー Convert"

	'----------------------------------------------------------------------
	'機能：ひとつのオブジェクトへの対応（この辺はサじゃないな）
	'引数：Fromのオプション設定タイプ
	'戻値：Toのオプション設定タイプ
	'----------------------------------------------------------------------
	Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CProgramKey) As DataObjectV69.Device.Address.CProgramKey
        Dim target As Object
        Dim programKey As New DataObjectV69.Device.Address.CProgramKey

        '全てのコレクションを初期化
        programKey.SetDefault(True)
        ' target refers to the same object as programKey, so the values Transfer writes can be
        ' read back through programKey.
        target = programKey
        ' Transfer runs after the defaults, so copied values replace them and members it does not
        ' fill keep their defaults. EditFlag is assigned afterwards, so the mapped value replaces
        ' any copied one.
        CTransferByReflection.Transfer(source, target)

        programKey.EditFlag = GetEditFlag(source.EditFlag)

        Return programKey
	End Function
#End Region

End Class
End Namespace
