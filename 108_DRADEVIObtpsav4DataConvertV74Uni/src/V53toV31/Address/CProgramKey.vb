' Converts program key entries from Ver5.3 to Ver3.1 data objects, singly or as a collection in
' source order. Unlike the group conversion, the single-item overload does not copy fields by
' hand. It defaults a new Ver3.1 object, hands it to CTransferByReflection.Transfer together with
' the source, and then sets the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V53toV31.Common

Namespace V53toV31.Address
    '*********************************************************************
    ' <summary>
    ' データオブジェクト(Ver5.3→Ver3.1)プログラムキー
    ' </summary>
    '*********************************************************************
    Public Class CProgramKey

        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="sourceList">複製元のコレクション</param>
        ' <returns>複製後のコレクション</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV31.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV31.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function


        '*********************************************************************
        ' <summary>
        ' 変換します。
        ' </summary>
        ' 
        ' <param name="source">複製元</param>
        ' <returns>複製後</returns>
        ' <remarks></remarks>
        '*********************************************************************
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV31.Device.Address.CProgramKey
            Dim dest As New DataObjectV31.Device.Address.CProgramKey


            ' Defaults go in before the transfer, so any property the transfer leaves alone keeps
            ' its Ver3.1 default value.
            dest.SetDefault(True)

            ' Transfer receives the new object through an Object-typed variable, while dest keeps
            ' referring to the object created above.
            Dim destObj As Object = dest
            CTransferByReflection.Transfer(source, destObj)

            ' EditFlag is set after the transfer, so the enum-to-enum mapping overrides whatever
            ' value the transfer put there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
