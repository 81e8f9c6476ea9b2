' Converts short-dial (abbreviated) address data from V23 to V40 in two steps. Every method
' converts to the V30 form with the V23toV30 CAbbr converter, then passes the result to the
' V30toV40 CAbbr converter and returns its output. No state is kept between calls.
Option Strict On
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V23toV40.Address
''' <summary>
''' 短縮宛先データ変換クラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class CAbbr

#Region "App Methods "
    ''' <summary>
    ''' 短縮宛先データのコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>詳細テーブルに変換後データ結果返す</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CAbbrCollection) As v4.DataObjectV40.Device.Address.CAbbrCollection
        ' The inner call builds the full V30 collection, and the outer call turns it into the V40
        ' collection that is returned.
        Return V4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.CreateCollection(v4.DataConvertV40.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

    End Function
    ''' <summary>
    ''' データコピーする
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="destList">変換結果を格納するコレクション</param>
    ''' <param name="intStartIndex">目標位置</param>
    ''' <returns>目標位置</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As CAbbrCollection, ByRef destList As v4.DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim retCollectionV30 As v3.DataObjectV30.Device.Address.CAbbrCollection

        retCollectionV30 = v4.DataConvertV40.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

        ' The source is converted wholesale to V30 first. The V40 stage then places those items
        ' into the ByRef destList from intStartIndex, and its Integer return is passed back
        ' unchanged.
        Return v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.MoveCollection(retCollectionV30, destList, intStartIndex)

    End Function
    ''' <summary>
    ''' ひとつの短縮宛先データ変換
    ''' </summary>
    ''' <param name="source">入力 1つの短縮宛先データ</param>
    ''' <param name="dest">出力 1つの短縮宛先データ</param>
    ''' <returns>1つの短縮宛先データ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV40.Device.Address.CAbbr) As v4.DataObjectV40.Device.Address.CAbbr
        Dim sourceItem As v2.DataObjectV23.Device.Address.CAbbr = source
        Dim destItem As v3.DataObjectV30.Device.Address.CAbbr = Nothing

        ' destItem is Nothing when it is passed, so the V30 abbreviation comes from the first
        ' stage's return value.
        destItem = v4.DataConvertV40.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(sourceItem, destItem)

        ' Only the V40 stage receives the caller's ByRef dest.
        Return v4.DataConvertV40.UnityToUnity.V30toV40.Address.CAbbr.ConvertItem(destItem, dest)
    End Function
#End Region

End Class
End Namespace
