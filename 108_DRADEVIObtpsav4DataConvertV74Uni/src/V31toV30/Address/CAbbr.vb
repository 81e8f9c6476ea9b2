' Converts address abbreviation entries from the V31 model to the V30 model. CreateCollection,
' MoveCollection and ConvertItem pass their arguments straight to the matching methods of the v3
' DataConvertV31 UnityToUnity converter. The two Convert overloads work locally instead: the
' collection overload calls the item overload once for each entry. The item overload builds every
' V30 object by a reflection transfer.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Address
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollection生成処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>CAbbrCollectionの生成とデータの作成を行う</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            ' Collection building is done entirely by the v3 converter, and its result is returned
            ' unchanged.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' CAbbrCollection移送処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' CAbbr移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <history>
        '''  [無印]
        '''     2018/10/xx v74対応
        '''      v3.5.0.0 仕向対応
        '''  [ESPRIT]
        '''     2015/01/30 開発No.23 ADDRESSアドレス
        '''     2015/02/xx v4対応
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Builds a new collection with one converted entry per source entry, in source order.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV31.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV30.Device.Address.CAbbrCollection

            For Each oAbbr As DataObjectV31.Device.Address.CAbbr In sourceList
                destList.Add(Convert(oAbbr))
            Next

            Return destList
        End Function


        Public Shared Function Convert(ByVal source As DataObjectV31.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr

            Dim destAbbr As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before the transfer, so any field the transfer does not write keeps
            ' its default value.
            destAbbr.SetDefault(True)
            Dim objDest As Object = destAbbr
            ' Copies matching members from the V31 entry onto the new V30 object through
            ' reflection.
            CTransferByReflection.Transfer(source, objDest)
            ' Set after the transfer, so the mapped V30 edit flag overrides any value the transfer
            ' wrote.
            destAbbr.EditFlag = V31toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return destAbbr

        End Function

    End Class
End Namespace
