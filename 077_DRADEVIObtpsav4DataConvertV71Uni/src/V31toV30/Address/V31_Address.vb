' Converts V31 address-book data to V30 for three kinds of entry. Most members pass their
' arguments straight to the matching V31toV30 classes of the DataConvertV31 library and return the
' results unchanged. CAbbr also has its own Convert pair. The collection overload calls the item
' overload for each entry, and the item overload fills a defaulted V30 object by reflection before
' setting its edit flag.
#Region " CAbbr "

Namespace V31toV30.Address
    ''' <summary>
    ''' CreateCollection, MoveCollection and ConvertItem forward arguments and results as they are.
    ''' Because destList and dest are passed ByRef, any reassignment made by the library reaches the
    ''' caller.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

#Region " Convert "

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' The output keeps the source order and count. Because source is typed as a single
            ' CAbbr, the call below resolves to the item overload rather than back to the
            ' collection overload.
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            For Each source In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Ver.3.1 データから Ver.3.0.7.0 データへ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim objItem As Object
            Dim item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            item = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are applied first and the transfer then writes over them, so only
            ' properties the transfer leaves untouched keep these defaults.
            item.SetDefault(True)

            objItem = item
            ' The edit flag is set only after the transfer, so whatever the reflective copy put
            ' there is replaced by the V31toV30 mapping of source.EditFlag.
            CTransferByReflection.Transfer(source, objItem)

            'EditFlag（DB側で設定）
            item.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return item

        End Function

#End Region

    End Class
End Namespace

#End Region

#Region " CGroupAbbr "

Namespace V31toV30.Address
    ''' <summary>
    ''' Both overloads delegate to the library's CGroupAbbr.Convert, and the argument type picks the
    ''' collection or single-item form.
    ''' </summary>
    Public Class CGroupAbbr

#Region " Convert　"

        ''' <summary>
        ''' グループ（短縮）データ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(sourceList)

        End Function

        ''' <summary>
        ''' グループ（短縮）データ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbr

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(source)

        End Function
#End Region

    End Class

End Namespace

#End Region

#Region " CProgramKey "

Namespace V31toV30.Address
    ''' <summary>
    ''' Passes straight through to the library's CProgramKey conversion, with the argument type
    ''' picking the collection or single-item form.
    ''' </summary>
    Public Class CProgramKey

#Region " Convert　"

        ''' <summary>
        ''' プログラムキーデータ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceList)

        End Function

        ''' <summary>
        ''' プログラムキーデータ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Address.CProgramKey.Convert(source)

        End Function

#End Region

    End Class
End Namespace

#End Region
