' Copies V5.2 program key entries into new objects for the V5.11 data set. Each item is reset with
' SetDefault(True), filled from the source by CTransferByReflection.Transfer, and then has its
' edit flag replaced with the GetEditFlag result. The collection overload keeps the source's count
' and order.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V52toV511s.Common.CCommon
Imports DataAddress = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V52toV511s.Address

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As CProgramKeyCollection) As CProgramKeyCollection
            Dim retList As CProgramKeyCollection = New CProgramKeyCollection

            Dim current As DataAddress.CProgramKey
            For Each current In sourceList
                retList.Add(Convert(current))
            Next
            Return retList
        End Function

        Public Shared Function Convert(ByVal source As DataAddress.CProgramKey) As DataAddress.CProgramKey
            Dim objDest As Object
            Dim dest As DataAddress.CProgramKey = New DataAddress.CProgramKey
            dest.SetDefault(True)

            ' Transfer Same Parameter
            objDest = dest
            ' Transfer runs before the edit flag assignment, so the GetEditFlag value overrides
            ' whatever flag the transfer copied.
            CTransferByReflection.Transfer(source, objDest)

            ' ProgramKey Changes
            ' EditFlag
            dest.EditFlag = GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
