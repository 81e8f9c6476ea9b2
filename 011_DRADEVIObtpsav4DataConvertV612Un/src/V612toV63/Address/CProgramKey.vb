' Converts V612 CProgramKey entries into V63 ones, singly or as a collection, where the list
' overload converts every entry in order. Each new object is given defaults with SetDefault(True),
' then filled by CTransferByReflection.Transfer. Its edit flag is mapped last through
' Common.CCommon.GetEditFlag.
Namespace V612toV63.Address
    Public Class CProgramKey

#Region " Methods "

        ''' <summary>
        ''' Programキーリストをオブジェクトに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換後リストオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKeyCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(item))
            Next item

            Return destList

        End Function

        ''' <summary>
        ''' Programキーオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CProgramKey

            ' Defaults come first so that values written by the transfer are not overwritten by
            ' them.
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            ' Set after the transfer, so the mapped flag wins over anything the transfer wrote to
            ' EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

#End Region

    End Class
End Namespace
