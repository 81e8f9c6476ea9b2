' Converts V50 program-key entries into V32 ones. The collection overload converts each item in
' order; the single-item overload fills a new target with SetDefault(True) values, copies from the
' source with CTransferByReflection.Transfer, and then maps EditFlag through CCommon.GetEditFlag.
Namespace V50toV32.Address

    Public Class CProgramKey

        ''' <summary>
        ''' ProgramKeyCollectionを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection
            Dim list As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey In sourceList
                '変換を行い、リストに追加
                list.Add(Convert(source))
            Next
            Return list
        End Function

        ''' <summary>
        ''' ProgramKeyCollectionの内の1件を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey()

            'デフォルト値を設定してからコピーする
            dest.SetDefault(True)

            ' The order matters: the transfer overwrites the defaults, and EditFlag is set after
            ' it so the mapped value is the one kept.
            CTransferByReflection.Transfer(source, CObj(dest))

            'Edit
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV32.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest
        End Function
    End Class

End Namespace
