' Converts program key entries from V512s to V612 data objects, and the collection overload calls
' the single-entry overload for each source item in order. Each entry first gets defaults from
' SetDefault, then property values copied by CTransferByReflection.Transfer. Finally it gets an
' edit flag mapped by CCommon.GetEditFlag, which replaces whatever the reflective copy wrote
' there.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V512stoV612.Common

Namespace V512stoV612.Address

    Public Class CProgramKey

        ''' <summary>
        ''' Xmlのデシリアライズされたオブジェクトから、V6.1.2で扱うアドレス帳アイテム(ProgramKey) Collection の取得
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクトリスト</returns>
        Public Overloads Shared Function Convert(sourceList As DataObjectV512s.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
            Dim ret As New DataObjectV612.Device.Address.CProgramKeyCollection
            Dim srcItem As DataObjectV512s.Device.Address.CProgramKey

            For Each srcItem In sourceList
                ret.Add(Convert(srcItem))
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Xmlのデシリアライズされたオブジェクトから、V6.1.2で扱うアドレス帳アイテム(ProgramKey) の生成
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換したオブジェクトリスト</returns>
        Public Overloads Shared Function Convert(source As DataObjectV512s.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey
            Dim objDest As Object
            Dim ret As New DataObjectV612.Device.Address.CProgramKey

            'デフォルト設定
            ret.SetDefault(True)

            'リフレクションを使用した簡易コピー
            objDest = ret
            ' Must follow SetDefault, because calling SetDefault afterwards could replace the
            ' copied values.
            CTransferByReflection.Transfer(source, objDest)

            'Editflagをセット
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret
        End Function

    End Class
End Namespace
