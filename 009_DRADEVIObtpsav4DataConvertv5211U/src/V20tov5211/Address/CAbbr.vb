' Converts abbreviated destination entries from the version 2 address model to the version 5211
' model. It runs them through the 2-to-2.3, 2.3-to-3.0 and 3.0-to-5211 library converters in that
' order. Each method nests the three calls with no shared state. Only the last stage receives the
' caller's destination or start index.
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V4Device = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports V3Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V2DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports V3DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V4DataConvertv5211 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity


Namespace V20tov5211.Address
  ''' <summary>
  ''' 短縮宛先情報 クラス 
  ''' </summary>
  Public Class CAbbr

    ''' <summary>
    ''' 短縮宛先情報のコレクションを生成
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function CreateCollection(ByVal sourceList As V2Device.Address.CAbbrCollection) _
     As V4Device.Address.CAbbrCollection

      ' The 2.3 and 3.0 collections exist only as input to the next stage and are not returned.
      ' The caller gets the collection built by the 5211 stage.
      Return V4DataConvertv5211.V30tov5211.Address.CAbbr.CreateCollection(V3DataConvertV30.V23toV30.Address.CAbbr.CreateCollection(V2DataConvertV23.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' コレクションにデータ移送する
    ''' </summary>
    ''' <param name="sourceList">移送元コレクション</param>
    ''' <param name="destList">移送先コレクション</param>
    ''' <param name="intStartIndex">追加開始インデックス</param>
    ''' <returns>インデックス</returns>
    Public Shared Function MoveCollection(ByVal sourceList As V2Device.Address.CAbbrCollection, _
      ByRef destList As V4Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

      ' Only the final stage moves entries. It places them into destList beginning at
      ' intStartIndex and returns the index it computes, which this method passes back as is.
      Return V4DataConvertv5211.V30tov5211.Address.CAbbr.MoveCollection(V3DataConvertV30.V23toV30.Address.CAbbr.CreateCollection(V2DataConvertV23.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' 短縮宛先情報を生成する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>作成後オブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As V2Device.Address.CAbbr, ByRef dest As V4Device.Address.CAbbr) As V4Device.Address.CAbbr

      ' dest is ByRef here and goes only to the 5211 stage. The two earlier ConvertItem calls get
      ' Nothing as their destination.
      Return V4DataConvertv5211.V30tov5211.Address.CAbbr.ConvertItem( _
                V3DataConvertV30.V23toV30.Address.CAbbr.ConvertItem( _
                V2DataConvertV23.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function

  End Class
End Namespace
