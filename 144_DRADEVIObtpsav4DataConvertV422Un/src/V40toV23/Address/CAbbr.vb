' Converts V40 address-book entries and entry lists into the DataObjectV23 model of
' DRADEVIO.bt.psa.v2. Each call is forwarded to the same-named shared function of DataConvertV40's
' V40toV23 Address CAbbr. The class holds no state. CreateCollection returns a new list,
' MoveCollection transfers into an existing list from a start index, and ConvertItem converts one
' entry.
Option Strict On

Namespace V40toV23.Address
    ''' <summary>
    ''' アドレス帳のデータ変換処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary> DeviceV3 [宛先(アドレス帳)] 新規リスト作成 </summary>
        ''' <param name="sourceList">DeviceV4アドレス帳リスト</param>
        ''' <returns>変換されたDeviceV3アドレス帳リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' sourceList goes to the library unchecked, including when it is Nothing.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DataConvertV40.UnityToUnity.V40toV23.Address.CAbbr.CreateCollection(sourceList)
            Return objReturn
        End Function

        ''' <summary> DeviceV3 [宛先(アドレス帳)] データ移動 </summary>
        ''' <param name="sourceList">DeviceV4サービスリスト</param>
        ''' <param name="destList">DeviceV3サービスリスト</param>
        ''' <param name="intStartIndex">転送開始リストインデックス</param>
        ''' <returns>実際に転送できた数</returns>
        ''' <remarks>intStartIndexから追加分の部分を100件コピーする</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and is forwarded as is, so a list the library assigns through a
            ' by-reference parameter replaces the caller's. The transferred count comes back
            ' unchanged.
            Dim intReturn As Integer = DataConvertV40.UnityToUnity.V40toV23.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            Return intReturn
        End Function

        ''' <summary> [宛先(アドレス帳)] 項目の転送 </summary>
        ''' <param name="source">DeviceV4 サービス項目</param>
        ''' <param name="dest">DeviceV3 サービス項目(nothingの時は、新規に作成する)</param>
        ''' <returns>変換された項目</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' dest is forwarded by reference, so an entry the library assigns to it reaches the
            ' caller as well as the return value.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DataConvertV40.UnityToUnity.V40toV23.Address.CAbbr.ConvertItem(source, dest)
            Return objReturn
        End Function

    End Class
End Namespace
