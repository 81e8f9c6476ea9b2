' Converts address abbreviation entries from the v2 model to the DataObjectV53 model, either one
' item at a time or as whole collections. Each method nests the V20toV23, V23toV30 and V30toV53
' converters, feeding each stage's return value to the next. Intermediate destinations are
' Nothing, and only the last stage sees the caller's destination or start index. Option Strict On
' rejects implicit narrowing conversions, so each stage's result type must match the next stage's
' parameter type or widen to it.
Option Strict On

Namespace V20toV53.Address
Public Class CAbbr
#Region " public CreateCollection "
  ''' <summary>
  ''' 情報変換 コレクション用
  ''' </summary>
  ''' <param name="sourceList">変換元リスト</param>
  ''' <returns>変換後リスト</returns>
  ''' <remarks>ver2->ver4変換</remarks>
  Public Shared Function CreateCollection( _
      ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
  ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
    ' The list is converted in full at each stage, and the collection returned is the one built by
    ' V30toV53.
    Return DataConvertV60.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList) _
      ) _
    )
  End Function
#End Region
#Region " public MoveCollection "
  ''' <summary>
  ''' 情報変換 コレクション用
  ''' </summary>
  ''' <param name="sourceList">変換元リスト</param>
  ''' <param name="destList">変換先リスト</param>
  ''' <param name="intStartIndex">格納先の開始インデックス</param>
  ''' <returns>0:正常終了 -1:エラー発生</returns>
  ''' <remarks>ver2->ver4変換</remarks>
  Public Shared Function MoveCollection( _
      ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
      ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
      ByVal intStartIndex As Integer _
  ) As Integer
    ' Complete v2.3 and v3.0 collections are built first. Then the V30toV53 MoveCollection places
    ' the items into destList from intStartIndex and returns its status.
    Return DataConvertV60.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList) _
      ), _
      destList, _
      intStartIndex _
    )
  End Function
#End Region
#Region " public ConvertItem "
  ''' <summary>
  ''' 情報変換
  ''' </summary>
  ''' <param name="source">変換元</param>
  ''' <returns>変換後</returns>
  ''' <remarks>ver2->ver4変換</remarks>
  Public Shared Function ConvertItem( _
      ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr _
  ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
    ' Single-item chain: dest is ByRef and is given only to the final stage.
    Return DataConvertV60.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem( _
      DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), _
        Nothing _
      ), _
      dest _
    )
  End Function
#End Region
End Class
End Namespace
