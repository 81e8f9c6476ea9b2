' Converts V52 program-key records into V74 ones, for a whole collection or for one item. The
' collection overload calls the item overload once per element, keeping count and order. Each item
' is defaulted, filled through CTransferByReflection.Transfer, and then given a translated edit
' flag.
Namespace V52toV74.Address
    Public Class CProgramKey

#Region " コレクション単位のユーティリティメソッド"
        Public Shared Function Convert(ByVal sourceList As DataObjectV52.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim destinyList As New DataObjectV74.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV52.Device.Address.CProgramKey In sourceList
                destinyList.Add(Convert(source))
            Next
            Return destinyList
        End Function
#End Region

#Region " アイテム単位のユーティリティメソッド"
        ''' <summary>
        ''' 個々のデータをコンバートする。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>
        ''' 正常終了の場合、コンバート後のオブジェクトを返却する。</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV52.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            ' Transfer is handed the destination through an Object variable, so dest and objDest
            ' refer to the same V74 instance that is returned.
            Dim objDest As Object
            Dim dest As New DataObjectV74.Device.Address.CProgramKey
            ' Defaults are set before Transfer, so whatever Transfer writes replaces the defaults.
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' EditFlag is set after Transfer, so this translated value replaces anything Transfer
            ' wrote to that property.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region


    End Class
End Namespace
