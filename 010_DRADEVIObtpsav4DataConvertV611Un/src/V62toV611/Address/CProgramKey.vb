' Converts V62 program key entries to V611 ones, either singly or as a whole collection kept in
' source order. Each item starts from SetDefault(True) and receives its fields through
' CTransferByReflection.Transfer. It gets EditFlag from GetEditFlag last, so that mapping replaces
' whatever value the transfer wrote there.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V62toV611.Common.CCommon

Namespace V62toV611.Address

    Public Class CProgramKey

        ''' <summary>
        ''' データコレクションの中身をコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクションオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection


            'アドレス帳データ
            Dim destAbbr As New DataObjectV611.Device.Address.CProgramKeyCollection
            Dim sorceAbbr As DataObjectV62.Device.Address.CProgramKey


            '旧データのインスタンスを取り出し
            For Each sorceAbbr In sourceList

                '取得したインスタンスのデータを新データを取り出し
                destAbbr.Add(Convert(sorceAbbr))

            Next

            Return destAbbr
        End Function


        ''' <summary>
        ''' データコピー
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey

            Dim dest As New DataObjectV611.Device.Address.CProgramKey

            dest.SetDefault(True) '初期値セット用のメソッドがないので

            ' obj is the same instance as dest, typed as Object for the Transfer call.
            Dim obj = CType(dest, Object)

            CTransferByReflection.Transfer(source, obj)
            '状態がなぜかコレクションにないためコード変換において変換する
            dest.EditFlag = GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
