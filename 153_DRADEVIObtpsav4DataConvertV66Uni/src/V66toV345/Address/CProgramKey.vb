' Converts V66 program keys into V345 ones, singly or as a whole list in source order. Each key is
' converted by defaulting a new V345 object and handing it to CTransferByReflection.Transfer
' together with the source. Its EditFlag is then set from the V66 flag via CCommon.GetEditFlag.
Namespace V66toV345.Address

    Public Class CProgramKey
        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     プログラムキーをV345へ変換します
        ''' </summary>
        ''' <param name="sourceList">V345へ変換するプログラムキー一覧</param>
        ''' <returns>V345のプログラムキー一覧オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            'V345用のオブジェクトインスタンスを作成します
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKeyCollection
            'すべてのアドレス帳をV345へ変換します
            For Each address0 As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey In sourceList
                ' Every entry is converted with no filtering, so the result matches the source in
                ' count and order.
                destList.Add(Convert(address0))
            Next
            'V345のアドレス帳一覧を返します
            Return destList
        End Function

        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     プログラムキーをV345へ変換します
        ''' </summary>
        ''' <param name="source">V345へ変換するプログラムキー</param>
        ''' <returns>V345のプログラムキーオブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey
            ' destObject holds dest typed as Object for the Transfer call, while EditFlag and the
            ' return value still go through dest.
            Dim destObject As Object
            'V345用のオブジェクトインスタンスを作成します
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CProgramKey
            dest.SetDefault(True)
            'プロパティを転送
            destObject = dest
            CTransferByReflection.Transfer(source, destObject)

            ' Assigned after the transfer, so the result carries the mapped flag whatever the
            ' transfer wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
