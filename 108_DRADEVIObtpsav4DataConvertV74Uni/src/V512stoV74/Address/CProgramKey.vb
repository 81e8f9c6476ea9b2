' Converts program key entries from V512s to V74 data objects. The list overload converts every
' entry in order, with no filtering. Each item gets SetDefault(True) first, and then
' CTransferByReflection.Transfer copies the source into it. Its edit flag is set last through
' GetEditFlag, so the mapped value replaces whatever the copy left.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V512stoV74.Common.CCommon

Namespace V512stoV74.Address

    ''' <summary>
    ''' グループキーの変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' グループキーのリスト
        ''' </summary>
        ''' <returns>変換先グループキーのリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV512s.Device.Address.CProgramKeyCollection) As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim ret As New DataObjectV74.Device.Address.CProgramKeyCollection
            For Each src As DataObjectV512s.Device.Address.CProgramKey In sourceList
                ret.Add(Convert(src))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' グループキーのコンバートクラス
        ''' </summary>
        ''' <param name="source">変換元グループキー</param>
        ''' <returns>変換先グループキー</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV512s.Device.Address.CProgramKey) As DataObjectV74.Device.Address.CProgramKey
            Dim ret As New DataObjectV74.Device.Address.CProgramKey
            ret.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(ret))
            ret.EditFlag = GetEditFlag(source.EditFlag)
            Return ret
        End Function

    End Class

End Namespace
