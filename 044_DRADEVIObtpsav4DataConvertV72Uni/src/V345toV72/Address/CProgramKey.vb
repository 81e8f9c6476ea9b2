' Converts V345 program-key entries to V72, singly or as a whole collection in source order with
' no filtering. Each item starts from SetDefault(True), receives matching members through
' CTransferByReflection.Transfer, and then has its edit flag translated by CCommon.GetEditFlag.
Namespace V345toV72.Address
Public Class CProgramKey
    
    '----------------------------------------------------------------
    ''' <summary>
    ''' CProgramKeyConverter::Convert(Collection)
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection
        For Each Data As DataObjectV345.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(Data))
        Next
        Return destList
    End Function
    
    ''' <summary>
    ''' CProgramKeyConverter::Convert(Item)
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
        Dim dest As New DataObjectV72.Device.Address.CProgramKey
        dest.SetDefault(True)
        
        CTransferByReflection.Transfer(source, CObj(dest))
        ' The flag is set after the transfer so that the translated value is the final one.
        dest.EditFlag = DataConvertV72.UnityToUnity.V345toV72.Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
        
    End Function
End Class
End Namespace
