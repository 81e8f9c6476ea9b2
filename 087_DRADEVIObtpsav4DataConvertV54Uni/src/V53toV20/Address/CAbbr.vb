' Converts CAbbr address entries from the V53 data objects down to the V20 ones by chaining
' converters rather than copying fields. Each method runs the data through the V53-to-V30 and
' V30-to-V23 converters, then gives the V23 result to the matching V23-to-V20 converter from the
' DataConvertV23 library. The V30 and V23 objects in between are temporary, and only the last step
' sees the caller's destination or start index.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ConvV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V53toV20.Address
  Public Class CAbbr
    ''' ************************************************************************************************
    ''' <summary>
    '''   コレクション全体生成処理
    ''' </summary>
    ''' <param name="sourceList">インスタンス</param>
    ''' <returns>短縮インスタンス情報</returns>
    ''' ************************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V20.Device.Address.CAbbrCollection

      Dim destListV23 As V23.Device.Address.CAbbrCollection
      ' The source list is first converted in full into a new V23 collection; the V23-to-V20 step
      ' then builds the V20 collection that is returned.
      destListV23 = UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
      Return ConvV23.V23toV20.Address.CAbbr.CreateCollection(destListV23)
    End Function
    ''' ************************************************************************************************
    ''' <summary>
    '''   コレクション全体変更
    ''' </summary>
    ''' <param name="sourceList">インスタンス</param>
    ''' <returns>変換件数</returns>
    ''' ************************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection, ByRef destList As V20.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
      Dim destListV23 As V23.Device.Address.CAbbrCollection

      destListV23 = UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
      ' The whole source list is converted whatever intStartIndex is. Picking which destList
      ' entries to overwrite from intStartIndex, and the count returned, happen only in the
      ' V23-to-V20 MoveCollection.
      Return ConvV23.V23toV20.Address.CAbbr.MoveCollection(destListV23, destList, intStartIndex)

    End Function

    ''' ************************************************************************************************
    ''' <summary>
    '''   個別情報生成処理
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">生成先</param>
    ''' <returns>生成されたインスタンス</returns>
    ''' ************************************************************************************************
    Public Shared Function ConvertItem(ByVal source As V53.Device.Address.CAbbr, ByRef dest As V20.Device.Address.CAbbr) As V20.Device.Address.CAbbr

      Dim dest_v23 As V23.Device.Address.CAbbr = Nothing

      ' The two inner steps receive Nothing as dest and so build new intermediate objects; the
      ' caller's dest reaches only the final V23-to-V20 conversion, whose result is returned.
      dest_v23 = UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
      Return ConvV23.V23toV20.Address.CAbbr.ConvertItem(dest_v23, dest)
    End Function
  End Class
End Namespace
