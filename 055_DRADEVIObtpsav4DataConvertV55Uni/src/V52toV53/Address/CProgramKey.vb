' Converts V52 CProgramKey entries and their collection into V53 form, in source order and without
' filtering. Each entry gets V53 defaults first and is then passed to
' CTransferByReflection.Transfer.
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV53.Common
Imports V52Address = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V52toV53.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As V52Address.CProgramKeyCollection) As V53Address.CProgramKeyCollection
        Dim destList As New V53Address.CProgramKeyCollection

        For Each source As V52Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As V52Address.CProgramKey) As V53Address.CProgramKey
        Dim objDest As Object
        Dim dest As New V53Address.CProgramKey
        dest.SetDefault(True)
        objDest = dest
        CTransferByReflection.Transfer(source, objDest)
        ' Set after Transfer so the flag mapped by GetEditFlag is the final value.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
