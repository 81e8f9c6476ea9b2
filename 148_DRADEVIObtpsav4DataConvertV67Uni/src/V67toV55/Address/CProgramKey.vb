' Builds a V55 program key collection from a V67 one, entry by entry in source order. Each entry
' starts from V55 defaults and is filled by CTransferByReflection. After that, its edit flag is
' set from the mapped V67 flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV55.Common

Namespace V67toV55.Address
''' <summary>
''' Converts V67 program keys into the V55 model by reflection transfer.
''' </summary>
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

        Dim result As New CProgramKeyCollection

        For Each source As DataObjectV67.Device.Address.CProgramKey In sourceList
            result.Add(Convert(source))
        Next

        Return result

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CProgramKey) As DataObjectV55.Device.Address.CProgramKey
        Dim target As Object
        Dim result As New DataObjectV55.Device.Address.CProgramKey

        result.SetDefault(True)

        target = result
        CTransferByReflection.Transfer(source, target)

        ' This runs after the transfer, so the mapped value is the one the result keeps.
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return result
    End Function

End Class
End Namespace
