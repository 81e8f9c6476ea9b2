' Converts V41 program-key entries to V611 ones, either singly or as a whole collection in the
' same order. CTransferByReflection copies each entry onto a new object prepared with
' SetDefault(True). The edit flag is then set through CCommon.GetEditFlag, replacing whatever the
' transfer put there.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V41toV611.Common

Namespace V41toV611.Address
Public Class CProgramKey
    ''' <summary>
    ''' デバイスのプログラムキーオブジェクトを変換
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV611.Device.Address.CProgramKeyCollection
        Dim destList As New DataObjectV611.Device.Address.CProgramKeyCollection
        For Each sourceItem As DataObjectV41.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(sourceItem))
        Next sourceItem
        Return destList
    End Function

    ''' <summary>
    ''' デバイスのプログラムキーオブジェクトを変換
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CProgramKey) As DataObjectV611.Device.Address.CProgramKey
        Dim destObject As Object
        Dim dest As New DataObjectV611.Device.Address.CProgramKey
        dest.SetDefault(True)
        destObject = dest
        CTransferByReflection.Transfer(source, destObject)
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function
End Class
End Namespace
