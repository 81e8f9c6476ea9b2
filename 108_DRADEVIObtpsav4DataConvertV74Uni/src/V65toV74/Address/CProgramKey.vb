' Converts V65 program-key address entries to V74, either a whole collection in source order or a
' single entry. A single entry starts from V74 defaults, gets its matching properties by
' reflection, and then has its edit flag set through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Namespace V65toV74.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey In sourceList
            destList.Add(CProgramKey.Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey

        dest.SetDefault(True)
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)
        ' The edit flag is assigned after the reflective transfer, so the entry keeps the mapped
        ' value whatever Transfer wrote there.
        dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V65toV74.Common.CCommon.GetEditFlag(source.EditFlag)
        Return (dest)
    End Function


End Class
End Namespace
