' Converts v2.3 abbreviated-entry address data to v3.0. Each call is forwarded, with its arguments
' unchanged, to the matching method of the V23toV30 Address converter in the v3 DataConvertV30
' library. The class does no work of its own and keeps no state.
Option Strict On
Option Explicit On
Option Compare Binary
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Namespace V23toV30.Address
    ''' <summary>
    ''' v2.3の短縮情報をv3.0に変換するクラス
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' 短縮情報一覧作成メソッド
        ''' </summary>
        ''' <param name="sourceList">変換前短縮情報一覧</param>
        ''' <returns>変換後短縮情報一覧</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The collection returned is the one the library method builds from sourceList.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 短縮情報一覧移送メソッド
        ''' </summary>
        ''' <param name="sourceList">変換前短縮情報一覧</param>
        ''' <param name="destList">変換後短縮情報一覧</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移送した短縮情報の数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is passed on ByRef, so if the library method replaces it, the caller sees
            ' the new collection. The count comes back unchanged.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 短縮情報変換メソッド
        ''' </summary>
        ''' <param name="source">変換前短縮情報</param>
        ''' <param name="dest">変換後短縮情報の格納先オブジェクト</param>
        ''' <returns>変換後短縮情報</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' The same applies to dest: a replacement made by the library method reaches the
            ' caller through this ByRef parameter.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
