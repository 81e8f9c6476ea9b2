' Converts V66 program key entries to V62. Each V62 entry is set to defaults, filled from the
' source by CTransferByReflection, then given an edit flag mapped by CCommon.GetEditFlag. The
' collection overload keeps every entry in source order.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V66toV62.Address
    Public Class CProgramKey

#Region "機種間コンバート　V62⇔V66"

        Public Shared Function Convert(ByVal sourceList As DataObjectV66.Device.Address.CProgramKeyCollection) As DataObjectV62.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV62.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV66.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function


        Public Shared Function Convert(ByVal source As DataObjectV66.Device.Address.CProgramKey) As DataObjectV62.Device.Address.CProgramKey
            Dim dest As New DataObjectV62.Device.Address.CProgramKey

            ' Defaults come first so they cannot reset the transferred values, and the edit flag
            ' is set last so the mapped value wins.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, dest)
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

#End Region 'コンバート　V62⇔V66

    End Class

End Namespace
