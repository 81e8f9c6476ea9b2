'------------------------------------------------------------------------------------------------------
'   Abbrのデータを変換する
'------------------------------------------------------------------------------------------------------
'［呼び出し元］
'    CUserInfo_V20toV30
'［呼び出し先］
'    --
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address

Namespace V20toV30.Address
''' <summary>
''' Converts address abbreviation data from the V20 layout to V30 by chaining two converters: the
''' V20toV23 converter first, then V23toV30.Address.CAbbr, with a V23 object passed between them.
''' </summary>
Public Class CAbbr

#Region "Method"

    '    -----------------------------------------------------------------
    '　　関数名      : CreateCollection
    '　　機能        : 項目を作成
    '　　戻り値      : CAbbrCollection           : CAbbrCollectionデータオブジェクト
    '    -----------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As CAbbrCollection

        ' Built by the V23toV30 step from the intermediate V23 collection, so this method creates
        ' no items itself.
        Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim destListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        ' The first step produces a V23 collection from the V20 list, and the second step reads
        ' only that V23 collection.
        destListV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        destList = V23toV30.Address.CAbbr.CreateCollection(destListV23)

        Return destList

    End Function

    '    -----------------------------------------------------------------
    '　　関数名      : MoveCollection
    '　　戻り値      : Integer   : 0以外はエラー
    '    -----------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The V20 list is upgraded to V23 first, since the V23toV30 move is fed V23 data.
        Dim sourceListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        sourceListV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        ' destList and intStartIndex go straight through, and the status code from the V23toV30
        ' move is returned unchanged.
        Return V23toV30.Address.CAbbr.MoveCollection(sourceListV23, destList, intStartIndex)
    End Function

    '    -----------------------------------------------------------------
    '　　関数名      : ConvertItem
    '　　機能        : 1項目を変換する
    '　　戻り値      : CAbbr     : CAbbr
    '    -----------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr = source
        ' Starts as Nothing and is replaced by whatever the V20toV23 ConvertItem returns. That
        ' value alone is what the V30 step receives.
        Dim destConvertV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        destConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(sourceConvertV23, destConvertV23)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Address.CAbbr.ConvertItem(destConvertV23, dest)

    End Function

#End Region

End Class
End Namespace
