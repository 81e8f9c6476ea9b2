' Converts V74 program key entries to V401, one output per input and in the same order. Each item
' starts from SetDefault(True) defaults and then receives its members through
' CTransferByReflection.Transfer. Its edit flag is set last from the common mapping, so whatever
' the transfer wrote there is replaced.
Namespace V74toV401.Address

    Public Class CProgramKey

        Public Shared Function Convert( _
        ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) _
        As DataObjectV401.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV401.Device.Address.CProgramKeyCollection()
            For Each source As DataObjectV74.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert( _
        ByVal source As DataObjectV74.Device.Address.CProgramKey) _
         As DataObjectV401.Device.Address.CProgramKey

            Dim dest As New DataObjectV401.Device.Address.CProgramKey()
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = _
            DataConvertV74.UnityToUnity.V74toV401.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
