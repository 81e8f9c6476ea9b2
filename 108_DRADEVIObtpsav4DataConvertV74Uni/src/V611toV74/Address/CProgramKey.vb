' Converts V611 program key entries to V74, singly or as a whole collection, keeping count and
' order. Each new entry gets defaults first. CTransferByReflection then copies matching properties
' onto it, and its edit flag is mapped last.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V611toV74.Common

Namespace V611toV74.Address
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return (destList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            Dim objDest As Object
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Transfer takes its target as an Object, so dest goes through objDest; dest is
            ' returned. EditFlag is set after the copy so the mapped value replaces whatever
            ' Transfer left there.
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            'Enum変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function

    End Class
End Namespace
