' Converts V31 abbreviated address entries to V30. CreateCollection, MoveCollection and
' ConvertItem pass their arguments straight to the same-named methods of the V31 library's
' V31toV30 CAbbr and return whatever it returns. The two Convert overloads do the work here
' instead. The list overload calls the item overload once per entry, and the item overload copies
' properties by reflection onto a defaulted V30 object and then maps the edit flag.
Namespace V31toV30.Address
#Region "Class CAbbr"
    Public Class CAbbr

#Region "Function"
        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <param name="destList">変換後情報</param>
        ''' <param name="intStartIndex">選択包括にて最初に編集を行ったアイテムのIndex</param>
        ''' <returns>変換したデータ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換後情報</param>
        ''' <returns>変換済み情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' Builds a new collection with one converted entry per source entry, in source order;
            ' an empty source gives an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim objDest As Object
            ' The destination is defaulted before the reflection copy, so any property the
            ' transfer leaves unwritten keeps the value SetDefault gave it.
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' Set after the transfer so the mapped V30 flag overrides anything the reflection copy
            ' wrote into EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest

        End Function

#End Region

    End Class
#End Region
End Namespace
