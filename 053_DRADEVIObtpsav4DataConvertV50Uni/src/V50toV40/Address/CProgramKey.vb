' Converts V50 program keys into V40 ones. The list Convert maps each key in order. Each key is
' built by applying SetDefault(True) to a new V40 object, copying properties by reflection through
' CTransferByReflection, and then setting EditFlag from CCommon.GetEditFlag.
Namespace V50toV40.Address
    Public Class CProgramKey

        ''' <summary>
        ''' 宛先プログラムキーリストをV40に変換するファンクション
        ''' </summary>
        ''' <param name="sourceList">アドレスプログラムリスト</param>
        ''' <returns>変換されたプログラムキーリスト</returns>
        ''' <remarks>(UnityToUnityVer5.0.doc参照)</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CProgramKeyCollection) As DataObjectV40.Device.Address.CProgramKeyCollection
            Dim destCollection As New DataObjectV40.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV50.Device.Address.CProgramKey In sourceList
                destCollection.Add(Convert(source))
            Next

            Return destCollection
        End Function

        ''' <summary>
        ''' 宛先プログラムキーをV40に変換するファンクション
        ''' </summary>
        ''' <param name="source">ソースオブジェクト</param>
        ''' <returns>変換されたオブジェクト</returns>
        ''' <remarks>(UnityToUnityVer5.0.doc参照)</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
            Dim transferTarget As Object
            Dim dest As New DataObjectV40.Device.Address.CProgramKey
            dest.SetDefault(True)
            transferTarget = dest
            ' The V40 object is passed through an Object variable. Properties that the transfer
            ' does not write keep their default values.
            CTransferByReflection.Transfer(source, transferTarget)
            ' EditFlag is set after the transfer, so the mapped value replaces anything reflection
            ' copied into it.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
