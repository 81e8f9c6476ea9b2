' Converts V40 address-book entries and entry lists into the v2 DataObject model of
' DRADEVIO.bt.psa.v2. Each function delegates to the same-named shared function of
' DataConvertV40's V40toV20 Address CAbbr. CreateCollection makes a new destination list,
' MoveCollection copies into an existing list from a start index, and ConvertItem converts a
' single entry. The class itself holds no state.
Option Strict On

Namespace V40toV20.Address
    ''' <summary>
    ''' DataConvertV422クラス　internal関数群 [宛先(アドレス帳)]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' 宛先リスト生成処理(アドレス帳用)
        ''' </summary>
        ''' <param name="sourceList">アドレス帳データリスト</param>
        ''' <returns>変換値データリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' No check on sourceList is made here, so a Nothing or empty list is handled by the
            ' library.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection = _
                DataConvertV40.UnityToUnity.V40toV20.Address.CAbbr.CreateCollection(sourceList)
            Return objReturn
        End Function
        ''' <summary>
        ''' 宛先リスト　コピー処理(アドレス帳用)
        ''' </summary>
        ''' <param name="sourceList">アドレス帳データリスト(変換元）</param>
        ''' <param name="destList">変換値データリスト</param>
        ''' <param name="intStartIndex">[変換元リスト、変換後リスト] コピー開始インデックス</param>
        ''' <returns>リスト数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and is forwarded as is, so the caller sees any list the library
            ' leaves in it when the library's parameter is also by reference. The start index is
            ' not range-checked, and the count is returned unchanged.
            Dim objReturn As Integer = DataConvertV40.UnityToUnity.V40toV20.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            Return objReturn
        End Function
        ''' <summary>
        ''' 宛先　保持データの変換処理(アドレス帳用)
        ''' </summary>
        ''' <param name="source">アドレス帳データ(変換元）</param>
        ''' <param name="dest">変換値データ</param>
        ''' <returns>変換値データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' dest is ByRef, so an entry the library assigns to it through a by-reference
            ' parameter reaches the caller alongside the return value.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = _
                DataConvertV40.UnityToUnity.V40toV20.Address.CAbbr.ConvertItem(source, dest)
            Return objReturn
        End Function
    End Class
End Namespace
