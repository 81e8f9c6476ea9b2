' Converts V50 program-key entries into V72 entries by reflection, the same way as CAbbr.Convert.
' The collection overload converts every entry in source order.
Option Explicit On
Option Strict On

Namespace V50toV72.Address
Public Class CProgramKey
#Region " データオブジェクト変換処理 "

    ''' <summary>
    ''' データの変換 (データオブジェクト->データオブジェクト)
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
    ''' <returns>変換先オブジェクトのコレクション</returns>
    Public Shared Function Convert( _
        ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection
        For Each ProgramKey As DataObjectV50.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(ProgramKey))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' データの変換 (データオブジェクト->データオブジェクト)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) _
        As DataObjectV72.Device.Address.CProgramKey

        Dim dest As New DataObjectV72.Device.Address.CProgramKey 'データオブジェクト変換用クラス
        Dim reflaction As Object      'リフレクション

        '属性情報クラスの変換
        dest.SetDefault(True)
        reflaction = CType(dest, Object)
        ' SetDefault(True) runs before the transfer so untransferred members keep their defaults.
        ' EditFlag is assigned afterwards so the mapped flag is the one that remains.
        CTransferByReflection.Transfer(source, reflaction)
        'データオブジェクト・クラス状態フラグの変換
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function


#End Region
End Class
End Namespace
