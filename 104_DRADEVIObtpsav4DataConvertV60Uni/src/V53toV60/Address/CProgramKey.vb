' Converts V53 program key address entries to V60, either singly or as a whole collection built in
' source order. Each entry starts from V60 defaults, receives its values through
' CTransferByReflection.Transfer, and then gets its edit flag mapped.
Option Explicit On 

Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace V53toV60.Address

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV60.Device.Address.CProgramKeyCollection

            Dim destList As New DataObjectV60.Device.Address.CProgramKeyCollection

            For Each sourceItem As DataObjectV53.Device.Address.CProgramKey In sourceList

                destList.Add(Convert(sourceItem))

            Next

            Return destList

        End Function 'Convert

        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV60.Device.Address.CProgramKey
            Dim destination As New DataObjectV60.Device.Address.CProgramKey
            destination.SetDefault(True)
            Dim objDestination As Object = destination
            CTransferByReflection.Transfer(source, objDestination)
            ' This is assigned after the transfer so that the mapped V60 edit flag replaces
            ' whatever value the transfer left there.
            destination.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return destination

        End Function 'Convert

    End Class 'CProgramKey
End Namespace
