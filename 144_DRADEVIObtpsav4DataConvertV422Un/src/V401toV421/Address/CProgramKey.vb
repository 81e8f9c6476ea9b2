' Converts program-key address entries from V401 to V421 objects, copying members by reflection
' rather than one by one; the collection overload converts each entry in source order.
Option Infer Off
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address


Namespace V401toV421.Address
Public Class CProgramKey

#Region "Medhod Area"

    Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CProgramKeyCollection) As DataObjectV421.Device.Address.CProgramKeyCollection

        Dim listResult As New DataObjectV421.Device.Address.CProgramKeyCollection
        For Each oInfoOld As DataObjectV401.Device.Address.CProgramKey In sourceList
            listResult.Add(DataConvertV421.UnityToUnity.V401toV421.Address.CProgramKey.Convert(oInfoOld))
        Next

        Return listResult
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CProgramKey) As DataObjectV421.Device.Address.CProgramKey

        Dim Result As New DataObjectV421.Device.Address.CProgramKey
        ' Defaults are set before the reflective copy, so members it does not fill keep them.
        Result.SetDefault(True)
        Dim objResult As Object = Result
        Call CTransferByReflection.Transfer(source, objResult)

        ' This is set after the transfer, so the mapped enum value is the one returned.
        Result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return Result
    End Function

#End Region

End Class
End Namespace
