' Converts V512s program key entries into V521 ones, singly or as a collection built in source
' order, copying fields by reflection onto a defaulted item.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter

Namespace V512stoV521.Address
Public Class CProgramKey

    Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV521.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV512s.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next

        Return destList
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
        Dim objDest As Object
        Dim dest As New DataObjectV521.Device.Address.CProgramKey
        dest.SetDefault(True)
        objDest = dest
        ' Reflection copies source values onto the defaulted item, and EditFlag is set after it,
        ' so the flag mapped by CCommon.GetEditFlag replaces whatever the copy left there.
        CTransferByReflection.Transfer(source, objDest)
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
