' Converts V53 program-key records into new V50 records, one at a time or a whole collection in
' source order. Unlike the group-abbreviation converter it names no fields: after SetDefault(True)
' it passes source and destination to CTransferByReflection.Transfer, then sets only the edit flag
' itself through CCommon.GetEditFlag.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.Common.CTransferByReflection

Namespace V53toV50.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection()
            ' Each element is converted independently, so the result has the same count and order
            ' as the source.
            For Each [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert([source]))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey
            Dim destObj As Object
            Dim [dest] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey()
            [dest].SetDefault(True)
            destObj = [dest]
            CTransferByReflection.Transfer([source], destObj)
            ' Set after Transfer, so the translated V50 edit flag is the value kept regardless of
            ' what Transfer wrote to that member.
            [dest].EditFlag = Common.CCommon.GetEditFlag([source].EditFlag)

            Return [dest]
        End Function
    End Class
End Namespace
