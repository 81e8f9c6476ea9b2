' Converts program key entries from the V421 to the V521 data objects. Each destination starts
' from defaults, then receives the source's values through CTransferByReflection.Transfer, and
' finally gets its edit flag mapped by CCommon.GetEditFlag. The collection overload applies this
' to each entry in source order.
Namespace V421toV521.Address
    ''-------------------------------------------------------------------------
    ''
    ''	全体変換クラス：
    ''	CProgramKeyクラスを変換する
    ''
    Public Class CProgramKey

        ''-------------------------------------------------------------------------
        ''	全体変換
        ''
        ''	param[in]	source					変換元項目
        ''	return		dest					変換先項目
        ''-------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKeyCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey

            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey
            Dim destObject As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey()

            dest.SetDefault(True)

            destObject = dest
            ' Whatever the transfer leaves unset keeps the value SetDefault gave it, which is why
            ' defaults are set first.
            CTransferByReflection.Transfer(source, destObject)

            ' This runs after the transfer, so the mapped flag replaces anything the transfer
            ' wrote to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
