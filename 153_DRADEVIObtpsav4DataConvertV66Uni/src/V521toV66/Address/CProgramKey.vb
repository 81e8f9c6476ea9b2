' Converts V521 program key entries into V66 ones, singly or for a whole collection. The
' collection overload converts each item in source order with no filtering. Each item starts from
' SetDefault(True), receives its members through CTransferByReflection.Transfer, and then has
' EditFlag set through CCommon.GetEditFlag, so the mapped flag replaces anything the copy wrote
' there.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V521toV66.Common

Namespace V521toV66.Address
    Public Class CProgramKey
        ''' <summary>
        ''' コピー処理(コレクション型)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert( _
                    ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) _
                    As DataObjectV66.Device.Address.CProgramKeyCollection
            Dim intRet As New DataObjectV66.Device.Address.CProgramKeyCollection
            Dim listOneData As DataObjectV521.Device.Address.CProgramKey
            For Each listOneData In sourceList
                ' One converted entry is added per source entry, so counts match and an empty
                ' source gives an empty collection.
                intRet.Add(Convert(listOneData))
            Next
            Return intRet
        End Function
        ''' <summary>
        ''' コピー処理(アイテム型)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) _
                                                     As DataObjectV66.Device.Address.CProgramKey
            Dim dest As New DataObjectV66.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
