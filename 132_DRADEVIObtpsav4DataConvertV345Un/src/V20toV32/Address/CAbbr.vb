' Converts V20-format address abbreviation data into the V32 format by chaining three single-step
' converters: V20 to V23, then V23 to V30, then V30 to V32. Each method nests the calls
' innermost-first, so every stage's output type is exactly the next stage's input type and the
' order cannot be rearranged. The class keeps no state, and any exception raised by a stage passes
' straight through to the caller.
Namespace V20toV32.Address

  ''' <summary>CAbbr の概要の説明です</summary>
  Public Class CAbbr

    ''' <summary>
    ''' V20とV23とV30のAddress.CAbbrから
    ''' V32のAddress.CAbbrへ変換したコレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換したコレクション</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
      As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection

      ' The inner V20toV23 call runs first, its collection feeds V23toV30, and that result feeds
      ' V30toV32, so two intermediate collections are built for each call.
      Dim destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

      Return destList
    End Function

    ''' <summary>
    ''' V20とV23とV30のAddress.CAbbrから
    ''' V32のAddress.CAbbrへ変換したコレクションを作成します。
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">変換先のコレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>0正常終了-1エラー</returns>
    ''' <remarks> V20とV23とV30のAddress.CAbbrから
    ''' V32のAddress.CAbbrへ変換したコレクションを作成します。</remarks>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, _
                            ByVal intStartIndex As Integer) As Integer
      ' Only the first two stages run here, each building a whole new collection; the V30 list is
      ' then handed to the final stage.
      Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
      ' The final stage writes into the caller's destList from intStartIndex, and its status code
      ' is returned unchanged; because destList is ByRef, a replacement collection set by that
      ' stage reaches the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Address.CAbbr.MoveCollection(objV30List, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' V20とV23とV30のAddress.CAbbrから
    ''' V32のAddress.CAbbrへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr
      ' The intermediate stages get Nothing as their destination, so each produces a new object.
      Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
      ' Only this last stage sees the caller's dest, passed ByRef so an object it assigns is
      ' visible to the caller.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Address.CAbbr.ConvertItem(objV30, dest)
    End Function

  End Class
End Namespace
