' Converts V422 program keys into V74 ones, singly or as a collection in source order. Each key is
' filled with V74 defaults, then matching properties are copied across by reflection, and last its
' EditFlag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4

Namespace V422toV74.Address
Public Class CProgramKey

    ''' <summary>プログラムキーコレクションの変換を行う</summary>
    ''' <param name="sourceList">変換元となる項目コレクション</param>
    Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection

        Dim dest As New DataObjectV74.Device.Address.CProgramKeyCollection

        For Each s As DataObjectV422.Device.Address.CProgramKey In sourceList

            dest.Add(Convert(s))

        Next

        Return dest
    End Function

    ''' <summary>プログラムキーの変換を行う</summary>
    ''' <param name="source">変換元となる項目の1レコード</param>
    Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey

        Dim objDest As Object
        Dim dest As New DataObjectV74.Device.Address.CProgramKey

        dest.SetDefault(True)

        objDest = dest
        CTransferByReflection.Transfer(source, objDest)

        ' Set after the transfer, so the mapped edit flag is the one that remains whatever the
        ' transfer copied.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
