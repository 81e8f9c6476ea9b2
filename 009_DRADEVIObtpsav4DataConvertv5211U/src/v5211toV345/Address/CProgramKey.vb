' Converts program key entries from V5211 to V345, singly or as a whole collection in source
' order. Each destination is filled with defaults, populated by reflection-based transfer, and
' then given the mapped edit flag.
Option Explicit On
Option Strict On

Namespace v5211toV345.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV345.Device.Address.CProgramKeyCollection

            Dim addressList As DataObjectV5211.Device.Address.CProgramKey

            Dim destListConvert As New DataObjectV345.Device.Address.CProgramKeyCollection
            For Each addressList In sourceList
                destListConvert.Add(Convert(addressList))
            Next
            Return destListConvert
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV345.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DataObjectV345.Device.Address.CProgramKey()

            ' Defaults are applied first, so members the transfer does not reach keep their
            ' default values.
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            ' Set after the transfer, so this mapped flag is the one that remains.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
