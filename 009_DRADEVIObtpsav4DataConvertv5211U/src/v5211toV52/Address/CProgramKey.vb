' Converts program key entries from V5211 to V52 objects, one at a time or as a whole collection.
' Each V52 object is reset to its defaults, filled from the source through CTransferByReflection,
' and then given the mapped edit flag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace v5211toV52.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV52.Device.Address.CProgramKeyCollection

            Dim fRet As New DataObjectV52.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV5211.Device.Address.CProgramKey In sourceList
                fRet.Add(Convert(source))
            Next

            Return fRet

        End Function


        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV52.Device.Address.CProgramKey
            Dim fRet As New DataObjectV52.Device.Address.CProgramKey
            fRet.SetDefault(True)
            CTransferByReflection.transfer(source, CType(fRet, Object))

            ' Assigned last, so the mapped edit flag replaces whatever the reflection transfer put
            ' there.
            fRet.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return fRet
        End Function

    End Class

End Namespace
