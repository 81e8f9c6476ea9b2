' Converts program key entries from V53 to V42 objects, mapping a collection entry by entry in
' source order. Each entry starts from SetDefault(True), is filled by
' CTransferByReflection.Transfer, and then has its edit flag set from CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports ADDRESS_V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports ADDRESS_V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV42.Common
Namespace V53toV42.Address
''' <summary>CProgramKey</summary>
Public Class CProgramKey
#Region "Publicメソッド"
    ''' <summary>save CProgramKeyCollection</summary>
    ''' <param name="sourceList">CProgramKeyCollection(Source format)</param>
    ''' <returns>CProgramKeyCollection(Dest format)</returns>
    Public Shared Function Convert(ByVal sourceList As ADDRESS_V53.Device.Address.CProgramKeyCollection) As ADDRESS_V42.Device.Address.CProgramKeyCollection

        ' An empty source yields an empty collection.
        Dim result As New ADDRESS_V42.Device.Address.CProgramKeyCollection

        For Each item As ADDRESS_V53.Device.Address.CProgramKey In sourceList
            result.Add(Convert(item))
        Next

        Return result

    End Function
#End Region

#Region "Privateメソッド"
    ''' <summary>transfer CProgramKey attribute value</summary>
    ''' <param name="source">CProgramKey(Source format)</param>
    ''' <returns>CProgramKey(Dest format)</returns>
    Public Shared Function Convert(ByVal source As ADDRESS_V53.Device.Address.CProgramKey) As ADDRESS_V42.Device.Address.CProgramKey

        Dim dest As New ADDRESS_V42.Device.Address.CProgramKey
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        ' Assigned after the transfer, so the translated flag replaces anything the transfer wrote
        ' to EditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function
#End Region
End Class
End Namespace
