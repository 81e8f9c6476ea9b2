' Converts V54 program keys to V66, singly or as a list in source order. Each new object is reset
' with SetDefault(True), filled with matching members by CTransferByReflection, and then has
' EditFlag remapped through CCommon.GetEditFlag.
Namespace V54toV66.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV54.Device.Address.CProgramKeyCollection) As DataObjectV66.Device.Address.CProgramKeyCollection
            'アドレス帳リストを用意する
            Dim lst As New DataObjectV66.Device.Address.CProgramKeyCollection()

            For Each item As DataObjectV54.Device.Address.CProgramKey In sourceList
                lst.Add(CProgramKey.Convert(item))
            Next
            Return lst
        End Function
        Public Shared Function Convert(ByVal source As DataObjectV54.Device.Address.CProgramKey) As DataObjectV66.Device.Address.CProgramKey

            Dim programKey As DataObjectV66.Device.Address.CProgramKey = New DataObjectV66.Device.Address.CProgramKey()

            programKey.SetDefault(True)

            ' programKey is returned rather than dest, so the result relies on Transfer writing
            ' into the instance it is given.
            Dim dest As Object = programKey

            Call CTransferByReflection.Transfer(source, dest)

            'EditFlagの再設定
            programKey.EditFlag = UnityToUnity.V54toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            Return programKey
        End Function

    End Class
End Namespace
