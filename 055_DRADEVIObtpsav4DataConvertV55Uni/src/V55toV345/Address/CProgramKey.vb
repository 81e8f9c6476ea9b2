' Converts program key dial entries from V55 to V345 objects. Each entry gets SetDefault values,
' then a reflection copy of the source through CTransferByReflection.Transfer, then its EditFlag
' mapped by CCommon.GetEditFlag; the list overload does this for every entry in order.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Common

Namespace V55toV345.Address

Public Class CProgramKey

    ''' <summary>
    ''' プログラムキーダイヤルリストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV345.Device.Address.CProgramKeyCollection

        Dim DestList As New DataObjectV345.Device.Address.CProgramKeyCollection

        For Each Source As DataObjectV55.Device.Address.CProgramKey In sourceList
            DestList.Add(Convert(Source))
        Next


        Return DestList

    End Function


    ''' <summary>
    '''   １つ分のプログラムキーダイヤルデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV345.Device.Address.CProgramKey

        Dim objDest As Object
        Dim Dest As New DataObjectV345.Device.Address.CProgramKey()
        Dest.SetDefault(True)
        objDest = Dest
        CTransferByReflection.Transfer(source, objDest)
        ' EditFlag is set after the transfer, so the mapped flag replaces any value the reflection
        ' copy wrote.
        Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return Dest

    End Function


End Class

End Namespace
