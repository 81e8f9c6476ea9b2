' Converts V55 program keys to V422 ones. The list overload converts each key in source order. The
' single-key overload starts from a defaulted V422 key, fills it with
' CTransferByReflection.Transfer and then sets EditFlag through Common.CCommon.GetEditFlag.
Namespace V55toV422.Address
    Public Class CProgramKey

        '<method summary>
        '指定されたコレクション情報をコピーし、新しいコレクション情報を取得します。
        '新規に取得する情報はすべて完全コピーにより取得されます。
        '<param Name="sourceList">コピー元のキー情報のコレクション</param>
        'Return (CProgramKeyCollection)：コピーした後のキー情報のコレクション
        '<method summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV422.Device.Address.CProgramKeyCollection

            ' An empty source gives an empty collection rather than Nothing.
            Dim ret As New DataObjectV422.Device.Address.CProgramKeyCollection

            For Each item As DataObjectV55.Device.Address.CProgramKey In sourceList
                ret.Add(CProgramKey.Convert(item))
            Next item

            Return ret

        End Function

        '<method summary>
        '指定された詳細情報を新たにコピーし、コピーした情報を返します。
        '新規に取得する情報はすべて完全コピーにより取得されます。
        '<param Name="source">変換元のキー情報</param>
        'Return (CProgramKey)：変換後のキー情報
        '<method summary>
        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV422.Device.Address.CProgramKey

            Dim ret As New DataObjectV422.Device.Address.CProgramKey
            ' Defaults come first, so any value the transfer writes overrides them.
            ret.SetDefault(True)

            Dim o As Object = ret

            '初期化されたデータの複製をする
            CTransferByReflection.Transfer(source, o)

            ' This is set after the transfer, so the mapped flag replaces any EditFlag value the
            ' transfer wrote.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret

        End Function

    End Class
End Namespace
