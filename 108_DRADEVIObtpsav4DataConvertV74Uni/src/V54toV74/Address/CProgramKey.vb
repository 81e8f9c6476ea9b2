' Converts V54 program key entries into V74 entries, either singly or as a whole collection kept
' in source order. Each new entry is reset with SetDefault(True) and receives the source's values
' through CTransferByReflection.Transfer. EditFlag is then mapped through CCommon.GetEditFlag, so
' the V74 enum value replaces whatever the transfer wrote.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DataObj54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device

Namespace V54toV74.Address
''' <summary>
'''　ワンタッチ送信先情報コレクション変換クラス
''' </summary>
Public Class CProgramKey

    ''' <summary>
    ''' 変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>

    Public Shared Function Convert(ByVal sourceList As  _
          DataObj54.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection

        Dim destList As New DataObjectV74.Device.Address.CProgramKeyCollection
        Dim data As DataObj54.Address.CProgramKey
        For Each data In sourceList
            destList.Add(Convert(data))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' 変換処理（メンバー単位）
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>

    Public Shared Function Convert(ByVal source As DataObj54.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim dest As New DataObjectV74.Device.Address.CProgramKey

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
