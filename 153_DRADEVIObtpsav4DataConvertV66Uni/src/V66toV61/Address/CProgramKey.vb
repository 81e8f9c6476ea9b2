' Converts V66 program key entries to V61 one to one. Each item is seeded with SetDefault(True),
' passed with the V66 item to CTransferByReflection.Transfer, and given the EditFlag mapped by
' Common.CCommon.GetEditFlag.
Option Explicit On
Option Strict On


Namespace V66toV61.Address
''' <summary>
''' プログラムキー
''' </summary>
Public Class CProgramKey

    ''' <summary>
    ''' プログラムキー設定用
    ''' </summary>
    ''' <param name="sourceList">プログラムキーコレクション</param>
    ''' <returns>字点登録設定コレクション</returns>
    Public Shared Function Convert(sourceList As DataObjectV66.Device.Address.CProgramKeyCollection) As DataObjectV61.Device.Address.CProgramKeyCollection
        Dim dest As New DataObjectV61.Device.Address.CProgramKeyCollection

        For Each source As DataObjectV66.Device.Address.CProgramKey In sourceList
            dest.Add(Convert(source))
        Next

        Return dest
    End Function


    ''' <summary>
    ''' プログラムキー設定用
    ''' </summary>
    ''' <param name="source">プログラムキー</param>
    ''' <returns>字点登録設定</returns>
    Public Shared Function Convert(source As DataObjectV66.Device.Address.CProgramKey) As DataObjectV61.Device.Address.CProgramKey
        Dim dest As New DataObjectV61.Device.Address.CProgramKey

        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        ' Assigned after Transfer so the mapped flag wins over anything Transfer wrote; an empty
        ' source list gives an empty collection.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

End Class
End Namespace
