' Converts V53 program-key address entries to V51, either singly or for a whole collection. The
' collection overload hands each element to the single-item overload. That overload sets defaults,
' copies members by reflection and then maps the edit flag explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV51.Common.CCommon

Namespace V53toV51.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) _
                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection

            Dim dest As New DataObjectV51.Device.Address.CProgramKeyCollection
            Dim element As DataObjectV53.Device.Address.CProgramKey

            For Each element In sourceList
                dest.Add(Convert(element))
            Next
            Return dest

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) _
                As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey

            Dim dest As New DataObjectV51.Device.Address.CProgramKey

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            ' Because this assignment comes after the reflective transfer, the V51 flag produced
            ' by GetEditFlag replaces whatever the transfer left in EditFlag.
            dest.EditFlag = GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
