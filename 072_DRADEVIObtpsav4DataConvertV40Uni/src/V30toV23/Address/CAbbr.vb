' Exposes the V30 to V23 conversion of abbreviation address data. Each call is forwarded, with its
' arguments unchanged, to the same-named method of the V30toV23 Address CAbbr class in the v3
' DataConvertV30 converter, and its result is returned as is. No field copying happens in this
' class.
Namespace V30toV23.Address
    ''' <summary>
    ''' C2000データクラスへの変換処理を行うクラス
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' 新→旧に変換する
        ''' </summary>
        ''' <param name="sourceList">新データ</param>
        ''' <returns>旧データ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' リスト全体をコピーする関数
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <param name="destList">コピー先リスト</param>
        ''' <param name="intStartIndex">コピー先の開始位置</param>
        ''' <returns>コピーされたアイテム数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                                        ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef here and is passed on. The caller's collection variable changes
            ' only if the forwarded method also takes it by reference and assigns it. The returned
            ' item count comes back unchanged.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 新→旧に変換する
        ''' </summary>
        ''' <param name="dest">旧データを保持するオブジェクト</param>
        ''' <param name="source">新データ</param>
        ''' <returns>旧データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) _
                                                     As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

            ' This method does not check dest for Nothing. Whether a missing dest is created, and
            ' whether that new object reaches the caller through ByRef, depends on the forwarded
            ' method.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
