' Converts program-key entries from the v6 model into the v7 model. The list overload keeps count
' and order, and each entry is defaulted, filled by CTransferByReflection.Transfer and then given
' its mapped edit flag.
Imports v6 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports v7 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V612toV65.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As v6.Device.Address.CProgramKeyCollection) As v7.Device.Address.CProgramKeyCollection
            Dim listDst As New v7.Device.Address.CProgramKeyCollection

            Dim itemSrc As v6.Device.Address.CProgramKey

            For Each itemSrc In sourceList
                listDst.Add(Convert(itemSrc))
            Next

            Return listDst
        End Function
        Public Shared Function Convert(ByVal source As v6.Device.Address.CProgramKey) As v7.Device.Address.CProgramKey
            Dim objDst As Object
            Dim dst As New v7.Device.Address.CProgramKey

            dst.SetDefault(True)

            ' The target is passed through an Object variable; dst still refers to the same
            ' instance, so later assignments and the return see any changes Transfer makes.
            objDst = dst
            CTransferByReflection.Transfer(source, objDst)

            dst.EditFlag = UnityToUnity.V612toV65.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dst
        End Function

    End Class
End Namespace
