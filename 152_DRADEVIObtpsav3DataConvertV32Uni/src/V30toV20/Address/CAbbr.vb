Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV23.Address
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV20.Address

    ''' <summary>
    ''' アドレス帳簡易登録機能のデータ変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr


        ''' <summary>
        ''' コレクションを新規に生成します。
        ''' </summary>
        ''' <param name="sourceList">変換前コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            ' V30⇒V23
            Dim V23Temp As V23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(sourceList)

            ' V23⇒V20
            Return V23toV20.Address.CAbbr.CreateCollection(V23Temp)

        End Function

        ''' <summary>
        ''' コレクション内のオブジェクトを、指定したコレクションに上書きコピーします。
        ''' </summary>
        ''' <param name="sourceList">変換前コレクション（コピー元）</param>
        ''' <param name="destList">変換後コレクション（コピー先）</param>
        ''' <param name="intStartIndex">変換後コレクションの書き込み開始インデックス</param>
        ''' <returns>destListの次の書き込みインデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Int32) As Int32

            ' V30⇒V23
            Dim V23Temp As V23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(sourceList)

            ' V23⇒V20
            Return V23toV20.Address.CAbbr.MoveCollection(V23Temp, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' アイテムの内容を変換します。
        ''' </summary>
        ''' <param name="source">変換前オブジェクト（コピー元）</param>
        ''' <param name="dest">変換後オブジェクト（コピー先）</param>
        ''' <returns>destパラメータのオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            ' V30⇒V23
            Dim V23Temp As V23.Device.Address.CAbbr = V30toV23.Address.CAbbr.ConvertItem(source, Nothing)

            ' V23⇒V20
            Return V23toV20.Address.CAbbr.ConvertItem(V23Temp, dest)
        End Function

    End Class

End Namespace
