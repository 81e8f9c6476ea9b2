' Converts program-key entries from V521 to V421 by reflection. The collection overload maps each
' entry, in order, through the single-entry overload. That overload resets a new V421 object to
' defaults, copies matching members with CTransferByReflection.Transfer and then sets the edit
' flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV421.Common

Namespace V521toV421.Address
    Public Class CProgramKey

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) As DataObjectV421.Device.Address.CProgramKeyCollection
            ' Every source entry produces exactly one output, with no filtering, and an empty
            ' source gives an empty collection.
            Dim Coll As New DataObjectV421.Device.Address.CProgramKeyCollection
            For Each item As DataObjectV521.Device.Address.CProgramKey In sourceList
                Coll.Add(Convert(item))
            Next
            Return Coll
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 宛先データを変換します。
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) As DataObjectV421.Device.Address.CProgramKey

            Dim obj As Object
            Dim dest As New DataObjectV421.Device.Address.CProgramKey

            '初期化
            dest.SetDefault(True)

            'リフレクションによる移送
            obj = dest
            CTransferByReflection.Transfer(source, obj)

            ' This runs after the transfer, so the flag from GetEditFlag replaces whatever
            ' Transfer may have written to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)     '差分フラグ

            Return dest
        End Function

    End Class
End Namespace
