' Converts V74 program keys into V50 program keys, either one item or a whole collection in source
' order. Values are copied by reflection onto a V50 object that has first been given its defaults.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV50.Common
Imports pa69o = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports pa5o = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address


Namespace V74toV50.Address

    Public Class CProgramKey

#Region "Collection Convert"

        Public Shared Function Convert(ByVal sourceList As CProgramKeyCollection) As pa5o.CProgramKeyCollection

            Dim destList As New pa5o.CProgramKeyCollection

            For Each source As pa69o.CProgramKey In sourceList

                destList.Add(CProgramKey.Convert(source))

            Next

            Return destList

        End Function

#End Region

#Region "Item Convert"

        Public Shared Function Convert(ByVal source As pa69o.CProgramKey) As pa5o.CProgramKey

            Dim ret As New pa5o.CProgramKey
            ' Defaults go in first, so fields the transfer leaves alone keep V50 values. The edit
            ' flag is assigned after the transfer, so the mapped value is final.
            ret.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(ret))

            ' Set EditFlag.
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return ret

        End Function

#End Region

    End Class

End Namespace
