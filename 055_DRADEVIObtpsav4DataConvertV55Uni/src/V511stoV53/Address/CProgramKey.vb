' Converts program-key entries from the V511s model to V53, either a whole collection or one entry
' at a time, with no filtering. Each entry is built by SetDefault(True), then
' CTransferByReflection.Transfer from the source, and finally EditFlag mapped through
' Common.CCommon.GetEditFlag, which replaces any EditFlag the transfer set.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4

Namespace V511stoV53.Address
Public Class CProgramKey

#Region "Publicメソッド"

    ''' <summary>UnityデータをV53データにコンバートする関数</summary>
    ''' <param name="sourceList">コンバート元オブジェクト</param>
    ''' <returns>コンバート先オブジェクト</returns>
    Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection

        'コンバータ実行
        Dim myDestList As New DataObjectV53.Device.Address.CProgramKeyCollection

        Dim key As DataObjectV511s.Device.Address.CProgramKey

        For Each key In sourceList

            ' Destination order and count match the source collection.
            myDestList.Add(Convert(key))
        Next key

        Return myDestList

    End Function

    ''' <summary>UnityデータをV53データにコンバートする関数</summary>
    ''' <param name="source">コンバート元オブジェクト</param>
    ''' <returns>コンバート先オブジェクト</returns>
    Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey

        'コンバータ実行
        Dim dest As New DataObjectV53.Device.Address.CProgramKey
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CType(dest, Object))

        'EditFlagのコンバート
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
