' Converts V42 program key entries into V54 program key entries, either one at a time or as a
' whole collection; the collection overload sends each item through the single-item overload and
' adds the results in source order.
Imports DRADEVIO.bt.psa.v4.DataObjectV4

Namespace V42toV54.Address
''' <summary>
''' プログラムキー情報への変換を行う処理群
''' </summary>
Public Class CProgramKey

    ''' <summary>
    ''' プログラムキー情報をセットで変換します
    ''' </summary>
    ''' <param name="sourceList">変換元のセット情報</param>
    ''' <returns>変換済みのセット情報</returns>
    Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKeyCollection) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKeyCollection

        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(sourceItem))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' プログラムキー情報を変換します
    ''' </summary>
    ''' <param name="source">変換元の情報</param>
    ''' <returns>変換済みの情報</returns>
    Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CProgramKey) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey
        Dim destination As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey

        ' Defaults are applied before the reflective copy, so any V54 member the copy does not
        ' fill keeps its default value.
        destination.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(destination))

        ' This is set after the transfer, so the mapped flag replaces whatever EditFlag value the
        ' copy left.
        destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return destination

    End Function

End Class
End Namespace
