' Converts V41 CProgramKey entries and collections one by one into V612 CProgramKey objects,
' keeping order and count and filtering nothing.
Namespace V41toV612.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV612.Device.Address.CProgramKeyCollection
            Dim returnValue As New DataObjectV612.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV41.Device.Address.CProgramKey In sourceList
                returnValue.Add(CProgramKey.Convert(source))
            Next

            Return returnValue
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV612.Device.Address.CProgramKey
            Dim returnValue As New DataObjectV612.Device.Address.CProgramKey
            returnValue.SetDefault(True)
            Dim dest As Object = returnValue
            ' Copying is left to CTransferByReflection.Transfer on an object prepared by
            ' SetDefault(True); EditFlag is set afterwards from GetEditFlag, so that value stands.
            CTransferByReflection.Transfer(source, dest)
            returnValue.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return returnValue
        End Function

    End Class
End Namespace
