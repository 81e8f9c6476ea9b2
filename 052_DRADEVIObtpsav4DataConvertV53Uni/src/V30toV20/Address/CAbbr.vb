' Converts CAbbr (短縮) data from the V3.0 model to the V2.0 model by chaining two existing
' converters instead of mapping fields here. Each method first runs the V3.0-to-V2.3 stage, then
' feeds that intermediate V2.3 object or collection into the matching V2.3-to-V2.0 stage. No state
' is kept between calls. The only ordering rule is within each method: the V2.3 result must exist
' before the second stage runs.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports source2V23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23
Imports dest3V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V30toV20.Address

  Public Class CAbbr

#Region "機能：短縮を作成する (IN:V3.0, OUT:V2)"
    '''************************************************************************
    ''' <summary>
    ''' V3.0型短縮をV2.0型に変換します
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元短縮</param>
    ''' <returns>変換後短縮</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection) _
                                            As DataObject.Device.Address.CAbbrCollection

      ' source2 holds the intermediate V2.3 collection; it lives only for this call and is dropped
      ' once the second stage has used it.
      Dim source2 As DataObjectV23.Device.Address.CAbbrCollection
      Dim dest3 As DataObject.Device.Address.CAbbrCollection

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Address.CAbbr.CreateCollection(sourceList)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.Address.CAbbr.CreateCollection(source2)

      ' The V2.3-to-V2.0 result is returned unchanged, so the two called converters alone decide
      ' what an empty or Nothing source list turns into.
      Return dest3

    End Function
#End Region


#Region "機能：短縮をコピーする (IN:V3.0, OUT:V2)"
    '''************************************************************************
    ''' <summary>
    ''' V3.0型短縮をV2.0型に変換します
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元短縮</param>
    ''' <param name="destList">[OUT]変換後短縮</param>
    ''' <param name="intStartIndex">[IN]開始インデックス</param>
    ''' <returns>終了インデックス</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObject.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      ' The V3.0 list is not moved directly: the whole source is first rebuilt as a new V2.3
      ' collection, and only the second stage works against destList and intStartIndex.
      Dim source2 As DataObjectV23.Device.Address.CAbbrCollection
      Dim intResult As Integer

      'V3.0 is converted to V2.3. 
      source2 = source2V23.Address.CAbbr.CreateCollection(sourceList)
      'V2.3 is converted to V2.0. 
      intResult = dest3V23.Address.CAbbr.MoveCollection(source2, destList, intStartIndex)

      ' intResult passes straight through from the V2.3-to-V2.0 move, so the end index the caller
      ' receives depends solely on that stage.
      Return intResult

    End Function
#End Region

#Region "機能：短縮のプロパティをコピーする (IN:V3.0, OUT:V2)"
    '''************************************************************************
    ''' <summary>
    ''' V3.0型短縮のプロパティをV2.0型にコピーします
    ''' </summary>
    ''' <param name="source">[IN]変換元短縮</param>
    ''' <param name="dest">[OUT]変換後短縮</param>
    ''' <returns>変換後短縮</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.Address.CAbbr, _
                                       ByRef dest As DataObject.Device.Address.CAbbr) _
                                       As DataObject.Device.Address.CAbbr
      ' Passing Nothing as the V2.3 target asks the first stage for a fresh intermediate, so the
      ' caller's dest is handed only to the second stage.
      Dim source2 As DataObjectV23.Device.Address.CAbbr
      Dim dest3 As DataObject.Device.Address.CAbbr
      'V3.0 is converted to V2.3. 
      source2 = source2V23.Address.CAbbr.ConvertItem(source, Nothing)
      'V2.3 is converted to V2.0. 
      dest3 = dest3V23.Address.CAbbr.ConvertItem(source2, dest)
      ' Callers should take this return value rather than rely on dest alone, since the second
      ' stage decides whether dest is filled or a different object is returned.
      Return dest3

    End Function
#End Region

  End Class

End Namespace
