Imports CV2 = DRADEVIO.bt.psa.v2.DataObject
Imports CV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V41toV20.Address

    ''' <summary>
    ''' Each member forwards to the same-named DataConvertV41 V41toV20 Address method. Keep this
    ''' class and that one in step.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' List から List のコピー
        ''' </summary>
        ''' <param name="sourceList">from</param>
        ''' <returns>to</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DV41.Address.CAbbrCollection) As DV2.Address.CAbbrCollection

            ' Yields a v2 collection built from the source list.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>'' List の中にある Item を指定したList に移す
        ''' </summary>
        ''' <param name="sourceList">from</param>
        ''' <param name="destList">to</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/12/12  JobOperationHistory 追加版
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DV41.Address.CAbbrCollection _
                                            , ByRef destList As DV2.Address.CAbbrCollection _
                                            , ByVal intStartIndex As Integer) As Integer
            ' The count comes back from the callee unchanged, and intStartIndex is passed through
            ' as given. The callee decides how entries from that index onward are matched.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Item 単体を v4 v1 にかえる
        ''' </summary>
        ''' <param name="source">旧Item</param>
        ''' <param name="dest">新Item</param>
        ''' <returns>新Item</returns>
        Public Shared Function ConvertItem(ByVal source As DV41.Address.CAbbr _
                                        , ByRef dest As DV2.Address.CAbbr) As DV2.Address.CAbbr

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class


End Namespace
