' Forwards the v2.3 to v3.0 conversion of short-dial destination entries to the same-named
' converter in DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address. None of these
' methods does any work of its own. There is only one stage, so arguments and results pass through
' unchanged. Any behaviour change must be made in that converter.
Namespace V23toV30.Address
    Public Class CAbbr

#Region "短縮宛先変換処理"

        ''' <summary>
        ''' v2.3  --> v3.0　変換
        ''' </summary>
        ''' <param name="sourceList">コピー元（短縮宛先）(v2.3)</param>
        ''' <returns>コピー先（短縮宛先）(v3.0)</returns>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
                    ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' The v2.3 list is handed over as is. The v3.0 collection that the converter builds is
            ' the return value.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' v2.3  --> v3.0　アイテム移動
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト（短縮宛先）(v2.3)</param>
        ''' <param name="destList">コピー先リスト（短縮宛先）(v3.0)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>成功／失敗</returns>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection _
                    , ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection _
                    , ByVal intStartIndex As Integer _
                    ) As Integer

            ' destList and intStartIndex pass straight through. The Integer success or failure
            ' result comes from the delegated MoveCollection.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection( _
                        sourceList _
                        , destList _
                        , intStartIndex _
                        )

        End Function

        ''' <summary>
        ''' 項目のコピー(v2.3  --> v3.0)
        ''' </summary>
        ''' <param name="source">コピー元短縮宛先(v2.3)</param>
        ''' <param name="dest">コピー先短縮宛先(v3.0)</param>
        ''' <returns>コピー先短縮宛先(v3.0)</returns>
        Public Shared Function ConvertItem( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr _
                    , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr _
                    ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' The caller's ByRef dest is forwarded, so any replacement the v3.0 converter makes
            ' reaches the caller.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

#End Region

    End Class
End Namespace
