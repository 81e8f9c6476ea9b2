' Exposes v23-to-v30 conversion of address abbreviation entries, both as collections and as single
' items, inside this project's V23toV30 namespace. Each method forwards its arguments unchanged to
' the same-named method of the v30 convert library and returns its result. All behaviour,
' including handling of empty or Nothing input, is therefore that library's.
Imports DRADEVIO.bt.psa.v4.ConstDefineV72.ConstDefineDeviceSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV72


Namespace V23toV30.Address

    ''' <summary>
    ''' Address
    ''' v23に対して、v30で追加された機能は
    ''' 顔写真を保持するための画像ファイルパスのみ
    ''' ⇒０を設定する
    ''' </summary>
    ''' <remarks>
    ''' Modify 2013/11/07
    ''' </remarks>
    Public Class CAbbr

        ''' <summary>
        ''' DataConvertv10の時点で1まとめじゃなかったため追加
        ''' 1階層上で行えば複数のデータコンバートもできるんだけど
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) _
                               As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Creates a new v30 collection from sourceList, with no existing destination.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                       ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                       ByVal intStartIndex As Integer) _
                                   As Integer
            ' Places the converted items into the caller's destList starting at intStartIndex; the
            ' returned Integer comes directly from the library call.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>ConvertItem</summary>
        ''' <remarks>
        ''' ※新たに追加されたもの：
        ''' 顔写真を保持するための画像ファイルパス
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) _
                                       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' dest is ByRef here and is forwarded as is to the library converter.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
