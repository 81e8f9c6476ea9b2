Imports fromV22 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports fromV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports fromV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V322toV23.Address
''' <summary>
''' Converts V322 abbreviated address entries to the V23 model by chaining the V322-to-V40 and
''' V40-to-V23 converters, so no field mapping is done here.
''' </summary>
Public Class CAbbr
#Region "Abbr"

    ''' <summary>
    ''' ソースの CAbbrCollection を Dest の CAbbrCollection にコンバートします.
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2010/09/03 V22移行対応</history>
    Public Shared Function CreateCollection(ByVal sourceList As fromV322.Device.Address.CAbbrCollection) As fromV22.Device.Address.CAbbrCollection
        ' A Nothing sourceList is not checked here; whatever the V322-to-V40 step returns for it
        ' is passed on unchanged.
        Dim from40 As fromV40.Device.Address.CAbbrCollection = V322toV40.Address.CAbbr.CreateCollection(sourceList)
        Return V40toV23.Address.CAbbr.CreateCollection(from40)
    End Function


    ''' <summary>
    ''' ソースの CAbbrCollection を Dest の CAbbrCollection にコンバートします.(上書き)
    ''' </summary>
    ''' <param name="sourceList">コンバート対象情報</param>
    ''' <param name="destList">コンバート先情報</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <returns>追加した件数</returns>
    ''' <history>2010/09/03 V22移行対応</history>
    Public Shared Function MoveCollection(ByVal sourceList As fromV322.Device.Address.CAbbrCollection, ByRef destList As fromV22.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' The V40 list is always built fresh with CreateCollection. Only the final step writes
        ' into destList from intStartIndex, and its count is returned as is.
        Dim from40 As fromV40.Device.Address.CAbbrCollection = V322toV40.Address.CAbbr.CreateCollection(sourceList)
        Return V40toV23.Address.CAbbr.MoveCollection(from40, destList, intStartIndex)
    End Function


    ''' <summary>
    ''' ソースの CAbbr を Dest の CAbbr にコンバートします.
    ''' </summary>
    ''' <param name="source">コンバート対象情報</param>
    ''' <returns>コンバート先情報(コンバート不要の場合は Nothing を返します.) </returns>
    ''' <remarks>ソース用のバージョンがない場合は Nothing を返します.</remarks>
    ''' <history>2010/09/03 V22移行対応</history>
    Public Shared Function ConvertItem(ByVal source As fromV322.Device.Address.CAbbr, ByRef dest As fromV22.Device.Address.CAbbr) As fromV22.Device.Address.CAbbr
        ' Nothing is passed as the V40 target, so the caller's dest is given only to the final
        ' step.
        Dim dt40 As fromV40.Device.Address.CAbbr = V322toV40.Address.CAbbr.ConvertItem(source, Nothing)
        Return V40toV23.Address.CAbbr.ConvertItem(dt40, dest)
    End Function

#End Region

End Class
End Namespace
