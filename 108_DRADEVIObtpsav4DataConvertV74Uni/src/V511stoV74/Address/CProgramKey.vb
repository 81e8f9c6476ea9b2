' Converts V511s program keys into V74 ones, item by item in source order for collections. Each
' new key is set to defaults, filled by CTransferByReflection.Transfer, then given an edit flag
' mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4

Namespace V511stoV74.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
        Dim descList As New DataObjectV74.Device.Address.CProgramKeyCollection()

        For Each source As DataObjectV511s.Device.Address.CProgramKey In sourceList
            descList.Add(CProgramKey.Convert(source))
        Next

        Return descList

    End Function

    Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey

        Dim dest As New DataObjectV74.Device.Address.CProgramKey()
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))
        ' Set last, so this mapped flag replaces anything the transfer wrote.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest

    End Function

End Class
End Namespace
