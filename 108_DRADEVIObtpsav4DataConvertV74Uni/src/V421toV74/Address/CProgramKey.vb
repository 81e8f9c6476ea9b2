' Converts V421 program-key entries and their collections into V74 form. The collection overload
' maps each entry in order through the item overload. That overload resets a new V74 object with
' SetDefault(True) and lets CTransferByReflection copy the source onto it. It then overwrites
' EditFlag with the value from CCommon.GetEditFlag, so the mapped flag is the one kept.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace V421toV74.Address

Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
        Dim obj As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey

        dest.SetDefault(True)

        obj = dest
        CTransferByReflection.Transfer(source, obj)

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class

End Namespace
