' Converts V612 program-key entries to V422. Each entry starts as a defaulted V422 object, has its
' matching members copied through CTransferByReflection, and then gets its edit flag mapped. The
' collection overload converts every entry in source order.
Namespace V612toV422.Address
Public Class CProgramKey

    ''' <summary>
    ''' DataObjectV612のリストをV422のリストへ変換します
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV422.Device.Address.CProgramKeyCollection
        Dim tempList As New DataObjectV422.Device.Address.CProgramKeyCollection()

        For Each Item As DataObjectV612.Device.Address.CProgramKey In sourceList
            tempList.Add(Convert(Item))
        Next
        Return tempList
    End Function

    ''' <summary>
    ''' DataObjectV612からV422へ変換します。<BR/>
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <returns>変換後のデータ</returns>
    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV422.Device.Address.CProgramKey
        Dim dest As New DataObjectV422.Device.Address.CProgramKey()
        dest.SetDefault(True)
        ' Transfer needs a ByRef Object argument, and tmp refers to the same instance as dest.
        Dim tmp As Object = dest

        CTransferByReflection.Transfer(source, tmp)
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)


        Return dest
    End Function
End Class
End Namespace
