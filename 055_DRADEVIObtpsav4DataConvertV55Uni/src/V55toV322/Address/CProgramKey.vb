' Converts V55 program key entries to V322 ones. The collection overload converts each entry in
' source order with no filtering. The item overload fills defaults with SetDefault(True) and
' copies matching properties with CTransferByReflection.Transfer. It then sets EditFlag from the
' source flag through GetEditFlag, so that value wins over anything the transfer wrote.
Namespace V55toV322.Address

    '*********************************************************************************
    ' Register Private Setting
    '*********************************************************************************
    Public Class CProgramKey

        Public Shared Function Convert( _
                ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection _
                ) As DataObjectV322.Device.Address.CProgramKeyCollection
            Const METHOD_NAME As String = "Convert()"
            Dim sourceItem As DataObjectV55.Device.Address.CProgramKey
            Dim destList As New DataObjectV322.Device.Address.CProgramKeyCollection

            ' An empty source gives an empty collection; otherwise the count and order of the
            ' result match the source.
            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        Public Shared Function Convert( _
                ByVal source As DataObjectV55.Device.Address.CProgramKey _
                ) As DataObjectV322.Device.Address.CProgramKey
            Const METHOD_NAME As String = "Convert()"
            ' Properties that the reflection copy leaves alone keep the V322 defaults set by
            ' SetDefault(True).
            Dim dest As New DataObjectV322.Device.Address.CProgramKey
            'Default value
            dest.SetDefault(True)
            'Copy all default property, then overwrite
            '---------------------------------------------------
            'Transfer all default properties
            '---------------------------------------------------
            Dim destObj As [Object]

            destObj = dest
            CTransferByReflection.Transfer(source, destObj)

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class


End Namespace 'DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.Address
