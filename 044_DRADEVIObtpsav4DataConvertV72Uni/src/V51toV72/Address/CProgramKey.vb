' Converts V51 CProgramKey entries to the V72 type. The list overload maps each entry in order
' through the item overload. The item overload applies defaults, runs
' CTransferByReflection.Transfer and then sets EditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V51toV72.Address
    Public Class CProgramKey
        ''' <summary>
        ''' 一括変換インターフェース
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV51.Device.Address.CProgramKeyCollection) _
                                               As DataObjectV72.Device.Address.CProgramKeyCollection
            ' No entries are filtered out, so the output count always equals the input count.
            Dim destCollection As New Device.Address.CProgramKeyCollection

            For Each item As DataObjectV51.Device.Address.CProgramKey In sourceList
                destCollection.Add(Convert(item))
            Next

            Return destCollection
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV51.Device.Address.CProgramKey) _
                                       As DataObjectV72.Device.Address.CProgramKey

            Dim dest As Device.Address.CProgramKey = New Device.Address.CProgramKey()
            ' SetDefault(True) must run before the transfer, so that whatever the transfer writes
            ' replaces the defaults.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' Assigned after the transfer, so the mapped flag always wins over any EditFlag the
            ' transfer wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
