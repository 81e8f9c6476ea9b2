' Builds V55 program keys from V74 ones: each key is converted in source order onto a defaulted
' V55 object filled by CTransferByReflection, then EditFlag is set through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV55.Common

Namespace V74toV55.Address
''' <summary>
''' Converts V74 program keys into the V55 model by reflection transfer.
''' </summary>
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

        Dim result As New CProgramKeyCollection

        For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
            result.Add(Convert(source))
        Next

        Return result

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV55.Device.Address.CProgramKey
        Dim target As Object
        Dim result As New DataObjectV55.Device.Address.CProgramKey

        result.SetDefault(True)

        ' target and result refer to the same object, so fields Transfer sets through target
        ' appear on result.
        target = result
        CTransferByReflection.Transfer(source, target)

        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return result
    End Function

End Class
End Namespace
