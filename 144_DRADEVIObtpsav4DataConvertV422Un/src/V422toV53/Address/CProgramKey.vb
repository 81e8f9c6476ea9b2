' Converts CProgramKey data from V422 to V53: the collection overload converts each entry in order
' through the item overload, which copies members with CTransferByReflection.Transfer instead of
' field by field.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Common

Namespace V422toV53.Address
    ''' <summary>
    ''' CProgramKeyオブジェクトをコンバートする
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' CProgramKeyCollectionのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) As DataObjectV53.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV53.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV422.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' CProgramKeyのコンバート
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <returns>変換後のオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CProgramKey) As DataObjectV53.Device.Address.CProgramKey
            Dim dest = New DataObjectV53.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' Whatever Transfer does not set keeps the value from SetDefault(True) on the line
            ' above.
            CTransferByReflection.Transfer(source, CObj(dest))

            ' EditFlag is assigned after Transfer, so its final value always comes from
            ' GetEditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class
End Namespace
