' Converts abbreviation entries from the v3.1 data objects to the v3.0 ones. CreateCollection,
' MoveCollection and ConvertItem pass their arguments to the same-named methods of
' v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr and return the results. The two Convert
' overloads do their work here, with the collection overload calling the single-item overload once
' per entry.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Address
''' <summary>
''' 名称: Abbrクラス
''' 履歴: V3.1520 2008.02.26
''' </summary>
''' <remarks></remarks>
Public Class CAbbr
    ''' <summary>
    ''' CreateCollectionメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
    End Function
    ''' <summary>
    ''' MoveCollectionメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' ConvertItemメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' コレクション単位操作メソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV30.Device.Address.CAbbrCollection

        For Each source As DataObjectV31.Device.Address.CAbbr In sourceList
            ' Overload resolution picks the single-item Convert because source is typed as CAbbr.
            ' The result keeps source order and count, and an empty source gives an empty
            ' collection.
            destList.Add(Convert(source))
        Next
        Return destList
    End Function
    ''' <summary>
    ''' 単体操作メソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV31.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
        Dim homogeneity As New DataObjectV30.Device.Address.CAbbr
        ' Defaults are applied before the transfer, so anything the transfer does not set keeps
        ' its SetDefault(True) value.
        homogeneity.SetDefault(True)

        Dim dest As Object = homogeneity
        'プロパティコピー
        CTransferByReflection.Transfer(source, dest)

        'EditFlag
        homogeneity.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        ' EditFlag was assigned after the transfer, so the GetEditFlag mapping overrides any flag
        ' value the transfer copied.
        Return homogeneity

    End Function

End Class
End Namespace
