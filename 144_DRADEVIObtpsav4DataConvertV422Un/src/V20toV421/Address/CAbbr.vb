' Converts V2.0 CAbbr data to the V4.2.1 shape by chaining three single-step converters: V2.0 to
' V2.3, V2.3 to V3.0, then V3.0 to V4.2.1, each from its own DataConvert library. In every method
' the innermost call runs first and its result feeds the next one. A change in any intermediate
' format therefore affects all three methods alike.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V20toV421.Address
	Public Class CAbbr
        ''' <summary>
        ''' 短縮情報コレクションを生成する
        ''' </summary>
        ''' <param name="sourceList">元コレクション</param>
        ''' <returns>生成後コレクション</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As Device.Address.CAbbrCollection) _
             As V421.Device.Address.CAbbrCollection

            ' Two intermediate collections, first V2.3 and then V3.0, are produced in full before
            ' the V4.2.1 one, so the work grows with the size of the source.
            Return DataConvertV422.UnityToUnity.V30toV421.Address.CAbbr.CreateCollection( _
                   DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                   DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList) _
                    ))
        End Function

        ''' <summary>
        ''' 短縮情報コレクションを移行する
        ''' </summary>
        ''' <param name="sourceList">移行元</param>
        ''' <param name="destList">移行先(直接更新する)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>スタートインデックス - コレクション件数</returns>
        ''' <remarks>移行元インデックスに対し、
        ''' 移行先インデックス0はintStartIndexとなる。</remarks>
        Public Shared Function MoveCollection( _
           ByVal sourceList As Device.Address.CAbbrCollection, _
            ByRef destList As V421.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' The source is first turned into a complete V3.0 collection. Only the last stage
            ' moves items into destList starting at intStartIndex, so the earlier stages never
            ' touch the destination.
            Return DataConvertV422.UnityToUnity.V30toV421.Address.CAbbr.MoveCollection( _
                DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 短縮情報に変換する
        ''' </summary>
        ''' <param name="source">短縮情報</param>
        ''' <param name="dest">基となる短縮情報(上書きされます)</param>
        ''' <returns>指定した値を詰めた短縮情報</returns>
        Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr, _
                                    ByRef dest As V421.Device.Address.CAbbr) _
                                        As V421.Device.Address.CAbbr

            ' The two inner stages get Nothing as their destination, so they have no existing
            ' object to fill. Only the final stage receives the caller's dest, which is ByRef
            ' here.
            Return _
                DataConvertV422.UnityToUnity.V30toV421.Address.CAbbr.ConvertItem( _
				DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function

	End Class
End Namespace
