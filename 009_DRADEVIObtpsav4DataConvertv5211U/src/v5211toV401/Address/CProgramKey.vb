' Converts V5211 program-key entries to V401 ones. The list overload calls the single-item
' overload for each entry, in order. Each result starts from SetDefault(True) and receives the
' source's values through CTransferByReflection.Transfer. Its edit flag is then replaced by the
' value mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Namespace v5211toV401.Address
Public Class CProgramKey

#Region "核コンバータ"
    Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV401.Device.Address.CProgramKeyCollection
        Dim Destlist As New DataObjectV401.Device.Address.CProgramKeyCollection()
        For Each source As DataObjectV5211.Device.Address.CProgramKey In sourceList

            Destlist.Add(Convert(source))

        Next

        Return Destlist
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV401.Device.Address.CProgramKey

        Dim dest As New DataObjectV401.Device.Address.CProgramKey()
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))
        ' Set after Transfer, so the mapped flag replaces anything Transfer copied into EditFlag.
        dest.EditFlag = v5211toV401.Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function


#End Region
End Class
End Namespace
