' Converts program-key entries from V53 to V52. The collection overload feeds each entry, in
' order, to the item overload, which fills a defaulted V52 object through CTransferByReflection
' and then maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV52.Common
Namespace V53toV52.Address

''' <summary>
'''CProgramKeyを変換するクラスです
''' </summary>
''' <remarks></remarks>
Public Class CProgramKey

    ''' <summary>
    ''' コレクションの変換を行います
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換先のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) _
        As DataObjectV52.Device.Address.CProgramKeyCollection

        ' An empty source gives an empty collection, and each entry maps to exactly one new V52
        ' item, so count and order match the source.
        Dim destList As DataObjectV52.Device.Address.CProgramKeyCollection = New DataObjectV52.Device.Address.CProgramKeyCollection()

        For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' アイテムの変換を行います
    ''' </summary>
    ''' <param name="source">変換元のアイテム</param>
    ''' <returns>変換先のアイテム</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) _
        As DataObjectV52.Device.Address.CProgramKey
        Dim dest As DataObjectV52.Device.Address.CProgramKey = New DataObjectV52.Device.Address.CProgramKey()
        ' The item starts from its defaults before the transfer fills it from source. EditFlag is
        ' assigned after the transfer so that the mapped V52 value is the one kept.
        dest.SetDefault(True)

        ' システム定義、ユーザー固有情報の転写を行う
        CTransferByReflection.Transfer(source, CObj(dest))

        ' 変換の必要がある項目を変換
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        ' 変換後のアイテムを返す
        Return dest
    End Function
End Class
End Namespace
