' Converts abbreviated destination entries from the V53 (Unity) model to the V30 model in two
' ways. The collection, move and item methods go through V31 in two steps, calling the V53toV31
' converter and then the V31toV30 converter. The two Convert overloads convert directly instead.
' The collection overload loops over the source and calls the item overload, which fills a new V30
' object with default values, a reflection-based property copy and a remapped edit flag. No state
' is shared between the methods.
Imports VerV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports VerV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address
Imports VerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV30.Address
Public Class CAbbr

#Region "<< コレクション作成/コレクション統合/アイテム間変換 >>"

    '//*************************************************************************************
    '//  機能      : コレクションから新しいコレクションを作成する
    '//  返り値    : CAbbrCollection コレクション
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As VerV53.CAbbrCollection) As VerV30.CAbbrCollection

        ' The V53 collection is first made into a V31 collection, which the V31-to-V30 step then
        ' turns into a new V30 collection.
        Dim destList As VerV31.CAbbrCollection '  ( V31 ) 短縮宛先コレクション

        destList = DataConvertV62.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(destList)
    End Function


    '//*************************************************************************************
    '//  機能      : コレクションから１つのコレクションに値を設定する
    '//  返り値    : Integer   オブジェクト数
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As VerV53.CAbbrCollection, _
                                          ByRef destList As VerV30.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' A fresh V31 list is always created here. Only the V31-to-V30 MoveCollection writes into
        ' the caller's destList from intStartIndex and supplies the returned count.
        Dim verV31List As VerV31.CAbbrCollection        '  ( V31 ) 短縮宛先コレクション

        verV31List = DataConvertV62.UnityToUnity.V53toV31.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(verV31List, destList, intStartIndex)

    End Function


    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V30 ) に変換する
    '//  返り値    : VerV30.CAbbr 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function ConvertItem(ByVal source As VerV53.CAbbr, ByRef dest As VerV30.CAbbr) As VerV30.CAbbr

        ' Nothing is passed as the first step's dest, so the V31 item is whatever that step
        ' returns. The caller's ByRef dest is handed only to the V31-to-V30 step.
        Dim verV31Source As VerV31.CAbbr   ' ( V31 ) 短縮宛先

        verV31Source = DataConvertV62.UnityToUnity.V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
        Return DataConvertV62.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(verV31Source, dest)

    End Function

#End Region

#Region "<< マスター変換 >>"

    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V30 ) に変換する
    '//  返り値    : VerV30.CAbbrCollection 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function Convert(ByVal sourceList As VerV53.CAbbrCollection) As VerV30.CAbbrCollection

        ' Items are added in source order, one V30 item per source item. An empty source gives an
        ' empty collection, and a source of Nothing makes For Each throw.
        Dim destList As New VerV30.CAbbrCollection '  ( V30 ) アイテムコレクション
        Dim sourceItem As VerV53.CAbbr             '  ( Unity ) アイテム

        For Each sourceItem In sourceList
            destList.Add(Convert(sourceItem))
        Next
        Return destList
    End Function
    '//*************************************************************************************
    '//  機能      : ( Unity ) -> ( V30 ) に変換する
    '//  返り値    : VerV30.CAbbr 作成オブジェクト
    '//  機能説明  : 
    '//  備考      : 
    '//  履歴      : V00.00.00
    '//*************************************************************************************
    Public Shared Function Convert(ByVal source As VerV53.CAbbr) As VerV30.CAbbr

        Dim dest As New VerV30.CAbbr

        ' SetDefault runs before the copy so that any V30 property the reflection transfer does
        ' not set keeps its default value.
        dest.SetDefault(True)                                               ' ( V30 ) インスタンス作成・デフォルト値設定
        CTransferByReflection.Transfer(source, CType(dest, Object))         ' プロパティ単純コピー
        ' EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
        ' whatever the property copy left there.
        dest.EditFlag = V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest                                                         ' ( V30 ) オブジェクト
    End Function

#End Region

End Class
End Namespace
