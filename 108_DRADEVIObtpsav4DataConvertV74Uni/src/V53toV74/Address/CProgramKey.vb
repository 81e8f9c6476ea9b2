' Converts V53 program key entries into V74 program key entries, either one at a time or as a
' whole collection kept in source order. The collection overload calls the single-item overload
' for each entry. That overload resets a new V74 object with SetDefault(True) and transfers the
' source onto it with CTransferByReflection.Transfer. It then overwrites EditFlag with the value
' mapped by CCommon.GetEditFlag.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV74.Common
Namespace V53toV74.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As V53.Device.Address.CProgramKeyCollection) As V74.Device.Address.CProgramKeyCollection
            Dim destList As New V74.Device.Address.CProgramKeyCollection
            Dim source As V53.Device.Address.CProgramKey
            For Each source In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function
        Public Shared Function Convert(ByVal source As V53.Device.Address.CProgramKey) As V74.Device.Address.CProgramKey
            Dim dest As New V74.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
