' Converts V74 program keys into V70 ones. Each key is defaulted, then filled by reflection from
' the V74 object, and its edit flag is mapped through CCommon.GetEditFlag. The list overload
' converts every entry in order.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Common.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV70.[Common]


Namespace V74toV70.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV70.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV70.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV70.Device.Address.CProgramKey
            Dim dest As New DataObjectV70.Device.Address.CProgramKey
            dest.SetDefault(True)
            ' Only members that Transfer can match between the two types are copied; the rest keep
            ' the values set by SetDefault.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' This is assigned after Transfer so the mapped V70 flag is the final value.
            dest.EditFlag = [Common].CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
