' Converts V421 program-key records into V40 ones with no filtering. Each item is set to defaults,
' filled by CTransferByReflection.Transfer and given the edit flag mapped by GetEditFlag; the
' collection overload converts every entry in order.
Namespace V421toV40.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
            Dim list As New DataObjectV40.Device.Address.CProgramKeyCollection
            For Each sourceItem As DataObjectV421.Device.Address.CProgramKey In sourceList
                list.Add(DataConvertV421.UnityToUnity.V421toV40.Address.CProgramKey.Convert(sourceItem))
            Next
            Return list
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
            Dim obj As Object
            Dim dest As New DataObjectV40.Device.Address.CProgramKey
            dest.SetDefault(True)

            obj = dest
            CTransferByReflection.Transfer(source, obj)
            ' EditFlag is set after Transfer, so the mapped flag replaces any EditFlag value
            ' Transfer copied.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
