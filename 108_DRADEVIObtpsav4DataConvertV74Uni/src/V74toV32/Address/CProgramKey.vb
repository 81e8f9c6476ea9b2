' Converts V74 program-key records to V32. The collection overload sends each element through the
' single-item overload in source order. Members are copied with CTransferByReflection, and the
' edit flag is mapped separately afterwards.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV74.Common


Namespace V74toV32.Address

    ''' <summary>
    ''' CProguraKeyCollectionクラスを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' CProgramKeyCollectionを変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV74.Device.Address.CProgramKeyCollection) As v3.DataObjectV32.Device.Address.CProgramKeyCollection
            Dim destList As v3.DataObjectV32.Device.Address.CProgramKeyCollection = New v3.DataObjectV32.Device.Address.CProgramKeyCollection

            For Each itemSource As v4.DataObjectV74.Device.Address.CProgramKey In sourceList
                destList.Add(CProgramKey.Convert(itemSource))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CProgramKeyを変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As v4.DataObjectV74.Device.Address.CProgramKey) As v3.DataObjectV32.Device.Address.CProgramKey
            Dim dest As v3.DataObjectV32.Device.Address.CProgramKey = New v3.DataObjectV32.Device.Address.CProgramKey()
            ' SetDefault runs before the transfer, so transferred members overwrite the defaults
            ' and the rest keep them.
            dest.SetDefault(True)

            ' dest goes to Transfer through an Object variable; both variables point to the same
            ' instance, so the members Transfer sets on it show through dest.
            Dim destTemp As Object = dest
            CTransferByReflection.Transfer(source, destTemp)

            ' This is set after the transfer, so the mapped flag is the final value, whatever the
            ' transfer wrote to EditFlag.
            dest.EditFlag = v4.DataConvertV74.UnityToUnity.V74toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
