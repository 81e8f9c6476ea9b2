' Converts V74 program keys, singly or as a collection, into V63. The collection overload sends
' each entry in order through the single-entry overload. That overload sets V63 defaults, fills
' the object with CTransferByReflection.Transfer, and finally maps the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.Common
Namespace V74toV63.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CProgramKeyCollection) As DataObjectV63.Device.Address.CProgramKeyCollection
            Dim destList As DataObjectV63.Device.Address.CProgramKeyCollection = New DataObjectV63.Device.Address.CProgramKeyCollection

            Dim item As DataObjectV74.Device.Address.CProgramKey
            For Each item In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CProgramKey) As DataObjectV63.Device.Address.CProgramKey
            Dim dest As DataObjectV63.Device.Address.CProgramKey = New DataObjectV63.Device.Address.CProgramKey()
            ' Defaults are applied before the reflection transfer, so members it does not fill
            ' keep their default values.
            dest.SetDefault(True)
            '-------------------------------------------------------
            'リフレクションによる転送を行う (Listも転送可能)
            CTransferByReflection.Transfer(source, CObj(dest))
            '-------------------------------------------------------
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
