' Converts V62 program-key entries to V74, singly or as a collection, and the collection overload
' calls the single-item one per element in source order. Each item gets SetDefault(True), then a
' reflection-based property transfer from the V62 object, and last an edit flag from GetEditFlag
' that replaces whatever the transfer put there.
Option Explicit On
Option Strict On
Imports DataConvertV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V62toV74.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataConvertV62.Device.Address.CProgramKeyCollection) _
                                                    As DataObjectV74.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV74.Device.Address.CProgramKeyCollection
        Dim item As DataConvertV62.Device.Address.CProgramKey
        For Each item In sourceList
            destList.Add(Convert(item))
        Next
        Return destList
    End Function


    Public Shared Function Convert(ByVal source As DataConvertV62.Device.Address.CProgramKey) _
                                                As DataObjectV74.Device.Address.CProgramKey
        Dim destObject As Object
        Dim dest As New DataObjectV74.Device.Address.CProgramKey
        dest.SetDefault(True)
        destObject = dest
        CTransferByReflection.Transfer(source, destObject)
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
