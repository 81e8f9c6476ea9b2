' Converts V74 program key entries into V53 ones. Each item is reset with SetDefault(True), filled
' by CTransferByReflection.Transfer from the source, and given the edit flag mapped through
' CCommon.GetEditFlag. The collection overload applies this to every item in source order.
Namespace V74toV53.Address

    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキー設定をUnity用に変換する
        ''' </summary>
        ''' <param name="sourceList">取り込み元</param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) _
                                As DataObjectV53.Device.Address.CProgramKeyCollection

            Dim dest As New DataObjectV53.Device.Address.CProgramKeyCollection

            For Each it As DataObjectV74.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(it))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DataObjectV53.Device.Address.CProgramKey
            'defaultをセットする
            dest.SetDefault(True)
            ' 共通項目をコピーする
            objDest = dest
            ' Transfer receives the destination as an Object through objDest. The flag is set
            ' after the transfer so the mapped value is not replaced by whatever the transfer
            ' writes.
            CTransferByReflection.Transfer(source, objDest)
            '変更フラグをコピー
            dest.EditFlag = DataConvertV74.UnityToUnity.V74toV53.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
