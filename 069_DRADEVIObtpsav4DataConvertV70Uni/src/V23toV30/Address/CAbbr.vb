' Converts abbreviated-number address entries from V23 to V30 objects by forwarding each call,
' arguments unchanged, to the matching method of the CAbbr converter in
' v3.DataConvertV30.UnityToUnity.V23toV30.Address. No work is done here, so behaviour on empty,
' null or out-of-range input is that converter's.
Namespace V23toV30.Address
    ''' <summary>
    ''' 省略番号項目 を変換するクラスです
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 一覧オブジェクトを列変換します
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト一覧</param>
        ''' <returns>変換後オブジェクト一覧</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The returned V30 collection is exactly what the v3 CreateCollection returns.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 一覧オブジェクトを範囲列挙し列変換します
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト一覧</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換後オブジェクト一覧</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                                        ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' destList is passed on ByRef, so if the v3 MoveCollection replaces it, the caller
            ' sees the new collection; the Integer comes straight from that call.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 単項目変換を行います
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            ' dest is passed through ByRef in the same way.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
