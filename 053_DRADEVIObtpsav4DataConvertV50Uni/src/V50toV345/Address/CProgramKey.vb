' Converts V50 program-key entries into V345 entries, one for one and in input order. The list
' overload calls the single-item Convert for each entry. That overload seeds a new V345 object
' with SetDefault(True), passes source and dest to CTransferByReflection.Transfer, then sets the
' edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common

Namespace V50toV345.Address
    '''<summary>CProgramKey(V50toV345 Unity)</summary>
    '''<remarks>V50DataからV345Dataに変換</remarks>
    Public Class CProgramKey
        '''<summary>V345データ生成</summary>
        '''<param name="sourceList">V50データリスト</param>
        '''<returns>V345データリスト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) _
            As DataObjectV345.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV345.Device.Address.CProgramKeyCollection
            For Each sourceItem As DataObjectV50.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(sourceItem))
            Next
            Return destList
        End Function

        '''<summary>V345データ生成</summary>
        '''<param name="source">V50データ</param>
        '''<returns>V345データ</returns>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) _
            As DataObjectV345.Device.Address.CProgramKey
            Dim dest As New DataObjectV345.Device.Address.CProgramKey
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' Setting the flag after the transfer makes the mapped V345 value override whatever
            ' the transfer left there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
    End Class
End Namespace
