' Converts abbreviated (短縮) entries from 4.1 to 3.0 in two ways. The collection, move and item
' methods pass through the 3.1 model: first 4.1 to 3.1, then 3.1 to 3.0. The Convert overloads
' used for interface parameters skip 3.1. For each entry they create a defaulted 3.0 object, copy
' matching values by reflection, and set an edit flag mapped by the shared V41toV30 helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CAddress41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports CAddress30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports CConv41to31 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31
Imports CConv31to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V31toV30
Imports CConv41to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30

Namespace V41toV30.Address
    ''' <summary>
    ''' 短縮情報転送
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮情報　コレクション
        ''' </summary>
        ''' <param name="sourceList">転送元</param>
        ''' <returns>転送結果</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CAddress41.CAbbrCollection) As CAddress30.CAbbrCollection
            Return CConv31to30.Address.CAbbr.CreateCollection(CConv41to31.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ' 短縮情報設定(データ移行専用)
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CAddress41.CAbbrCollection _
                                                  , ByRef destList As CAddress30.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The 4.1 list is fully converted to 3.1 first. destList and intStartIndex apply only
            ' in the 3.1-to-3.0 move, whose Integer result is returned.
            Return CConv31to30.Address.CAbbr.MoveCollection(CConv41to31.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 短縮情報
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <param name="dest">転送先</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As CAddress41.CAbbr, ByRef dest As CAddress30.CAbbr) As CAddress30.CAbbr
            Return CConv31to30.Address.CAbbr.ConvertItem(CConv41to31.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' 短縮 (InterfaceParameter用)　コレクション
        ''' </summary>
        ''' <param name="sourceList">転送元</param>
        ''' <returns>転送結果</returns>
        Public Overloads Shared Function Convert(ByVal sourceList As CAddress41.CAbbrCollection) As CAddress30.CAbbrCollection

            ' コレクション代行取得
            Dim convCollection As New CAddress30.CAbbrCollection

            ' 読込
            For Each abbr As CAddress41.CAbbr In sourceList
                ' 変換先に追加
                convCollection.Add(Convert(abbr))
            Next
            ' Entries keep their source order, and an empty source gives an empty collection.
            Return convCollection

        End Function

        ''' <summary>
        ''' 短縮 (InterfaceParameter用)
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <returns></returns>
        Public Overloads Shared Function Convert(ByVal source As CAddress41.CAbbr) As CAddress30.CAbbr
            ' 宣言
            Dim dest As New CAddress30.CAbbr()
            ' SetDefault runs before the reflection copy, so 3.0 properties with no matching
            ' source value keep their defaults. EditFlag is set after the copy, so the value
            ' mapped by GetEditFlag replaces whatever the copy wrote.
            dest.SetDefault(True)

            ' パラメータ値転送
            CTransferByReflection.Transfer(source, CObj(dest))
            ' 編集フラグ取得
            dest.EditFlag = CConv41to30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
