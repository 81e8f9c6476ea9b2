Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30=DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV40=DRADEVIO.bt.psa.v4.DataConvertV40
Imports DataConvertV41=DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV41.Address
    ''' <summary>
    ''' Every method is shared and keeps no state, so each call depends only on its arguments.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionデータを作成する
        ''' </summary>
        ''' <returns>適合するデータが格納されていればてー手リキャストして格納</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection _
                                                ) As DataObjectV41.Device.Address.CAbbrCollection

            ' The innermost call runs first, turning the 2.0 list into 2.3, then 3.0, and finally
            ' a new 4.1 collection.
            Return DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.CreateCollection( _
                            DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                    DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection( _
                                        sourceList)))
        End Function

        ''' <summary>
        ''' CAbbrコレクションを一括変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のデータ一覧</param>
        ''' <param name="destList">一覧変換先のデータ一覧</param>
        ''' <param name="intStartIndex">destListの変換開始位置</param>
        ''' <returns>変換したデータの件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, _
                                        ByRef destList As DataObjectV41.Device.Address.CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer

            ' The 2.3 and 3.0 collections are built only as input for the 4.1 move. The 4.1 step
            ' writes into destList from intStartIndex, and its count is returned unchanged.
            Return DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.MoveCollection( _
                        DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection( _
                                    sourceList)), _
                            destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CAbbrデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, _
                                            ByRef dest As DataObjectV41.Device.Address.CAbbr) As DataObjectV41.Device.Address.CAbbr


            ' The intermediate destinations start as Nothing and live only for this call. The
            ' caller's dest is used only by the 4.1 step.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ' The 2.0 abbreviation goes to 2.3, that result goes to 3.0, and the 3.0 object
            ' becomes the 4.1 value returned here.
            Return DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.ConvertItem( _
                                    DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem _
                                        (source, V23Dest), V30Dest), _
                                    dest)

        End Function

    End Class
End Namespace
