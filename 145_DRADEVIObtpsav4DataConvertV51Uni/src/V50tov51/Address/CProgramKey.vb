' Converts V50 program key records into V51 CProgramKey objects, singly or as a collection. The
' collection overload builds a new collection in source order from the item overload. The item
' overload calls SetDefault(True) on a new object, applies CTransferByReflection.Transfer from the
' source, and then maps the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.CommonV51
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50tov51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address

Namespace V50tov51.Address

    ''' <summary>
    ''' ProgramKeyオブジェクトコンバータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' ProgramKeyオブジェクトのコレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>CProgramKeyオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

            Dim result As CProgramKeyCollection
            result = New CProgramKeyCollection

            ' No entry is filtered out, so the result has one item for each source entry; an empty
            ' list gives an empty collection.
            For Each _aCProgramKey As DataObjectV50.Device.Address.CProgramKey In sourceList
                result.Add(Convert(_aCProgramKey))
            Next

            Return result
        End Function

        ''' <summary>
        ''' ProgramKeyオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>CProgramKeyオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV51.Device.Address.CProgramKey

            Dim result As New DataObjectV51.Device.Address.CProgramKey
            ' Defaults are set before the transfer, so any value the transfer writes is applied
            ' after them.
            result.SetDefault(True)

            CTransferByReflection.Transfer(source, _
                                           result)

            ' Assigned after the transfer so the mapped V51 edit flag replaces any value the
            ' transfer wrote.
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class

End Namespace
