' Converts v2.0 CAbbr address entries and their collections to the v5.3 model by chaining the
' v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.3 converters, each stage's result feeding the next.
' Only the final stage receives the caller's destination or start index.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V20toV53.Address
''' <summary>
''' Abbr用クラス
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

#Region "短縮情報コレクション生成"
    '********************************************************************************
    '* @概要   短縮情報コレクション生成
    '* @引数   sourceList：変換元コレクション
    '* @戻り値 変換後クラスコレクション
    '********************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' Runs three CreateCollection calls, innermost first; the v3.0-to-v5.3 stage produces the
        ' returned collection.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function
#End Region

#Region "コレクションコピー"
    '********************************************************************************
    '* @概要   コレクションコピー
    '* @引数   sourceList：変換元コレクション
    '*         destList  ：変換先コレクション
    '*         intStartIndex：コレクション変換開始インデックス
    '* @戻り値 変換後コレクションの変換数
    '********************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The intermediate stages build whole collections. Only the final stage copies into
        ' destList starting at intStartIndex and returns how many items it converted.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function
#End Region

#Region "短縮情報"
    '********************************************************************************
    '* @概要   短縮情報のConvert
    '* @引数   source：変換元
    '*         dest ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        ' dest is ByRef and goes only to the final stage; the two inner stages receive Nothing as
        ' their destination.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function
#End Region

End Class

End Namespace
