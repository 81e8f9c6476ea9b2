' Converts V612 program key entries into V42 ones, creating one new object for each source entry,
' in source order. Each conversion resets the new object with SetDefault(True) and copies matching
' members through CTransferByReflection. It then sets EditFlag from CCommon.GetEditFlag, so the
' result keeps the mapped flag.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV42.Common

Namespace V612toV42.Address
Public Class CProgramKey
    ''' <summary>
    ''' プログラムキーを変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換した転送先リスト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV42.Device.Address.CProgramKeyCollection
        Dim retList As DataObjectV42.Device.Address.CProgramKeyCollection = _
            New DataObjectV42.Device.Address.CProgramKeyCollection
        For Each source As DataObjectV612.Device.Address.CProgramKey In sourceList
            retList.Add(Convert(source))
        Next

        Return retList
    End Function
    ''' <summary>
    ''' プログラムキーを変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換した転送先</returns>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV42.Device.Address.CProgramKey
        Dim dest As DataObjectV42.Device.Address.CProgramKey

        dest = New DataObjectV42.Device.Address.CProgramKey

        dest.SetDefault(True)
        ' Members the transfer does not set keep the values SetDefault(True) gave them.
        CTransferByReflection.Transfer(source, CType(dest, Object))

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
