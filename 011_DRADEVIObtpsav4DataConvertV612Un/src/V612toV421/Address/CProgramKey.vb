' Converts V612 program-key entries to V421. Each one gets a new object with defaults set, then
' matching data copied by reflection, then its EditFlag mapped; the collection overload does this
' for each entry in order.
Imports DRADEVIO.bt.psa.v4.DataConvertV612
Imports KM=DRADEVIO.bt.psa.v4.DataObjectV421
Imports SV = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V612toV421.Address

    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As SV.Device.Address.CProgramKeyCollection) As KM.Device.Address.CProgramKeyCollection
            Dim dest As New KM.Device.Address.CProgramKeyCollection

            For Each source As SV.Device.Address.CProgramKey In sourceList
                dest.Add(Convert(source))
            Next

            Return dest
        End Function

        Public Shared Function Convert(ByVal source As SV.Device.Address.CProgramKey) As KM.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New KM.Device.Address.CProgramKey

            dest.SetDefault(True)
            ' objDest and dest refer to the same object, so whatever Transfer writes shows up in
            ' dest. EditFlag is assigned afterwards, so its mapped value is the one that remains.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            dest.EditFlag = V612toV421.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class

End Namespace
