' Converts V62 CProgramKey entries into new V71 objects, one per source entry and in order. Each
' object gets SetDefault(True) defaults, then CTransferByReflection.Transfer copies from the
' source. Finally EditFlag is set through CCommon.GetEditFlag, so the translated flag replaces
' whatever the transfer left.
Namespace V62toV71.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection

            Dim rtnList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection

            For Each buff As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey In sourceList
                rtnList.Add(Convert(buff))
            Next

            Return rtnList

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey
            Dim rtnObj As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey
            rtnObj.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(rtnObj))

            rtnObj.EditFlag = DataConvertV71.UnityToUnity.V62toV71.Common.CCommon.GetEditFlag(source.EditFlag)

            Return rtnObj
        End Function

    End Class
End Namespace
