' Converts V521 program key entries to V74. Each entry gets V74 defaults, then a reflection copy
' through CTransferByReflection, and the edit flag is mapped through CCommon.GetEditFlag. The list
' overload converts every entry in order without filtering.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V521toV74.Common

Namespace V521toV74.Address

    ''' <summary>
    ''' プログラムキー(データタグ：ProgramKey)を変換するクラス
    ''' </summary>
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CProgramKeyCollection) _
                                                As DataObjectV74.Device.Address.CProgramKeyCollection
            Dim Col As New DataObjectV74.Device.Address.CProgramKeyCollection
            For Each source As DataObjectV521.Device.Address.CProgramKey In sourceList
                Col.Add(Convert(source))
            Next
            Return Col
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CProgramKey) _
                                                As DataObjectV74.Device.Address.CProgramKey

            Dim ret As New DataObjectV74.Device.Address.CProgramKey()

            ' Defaults must be applied before the transfer, so that any value Transfer does not
            ' set keeps its V74 default instead of being empty.
            ret.SetDefault(True)
            'リフレクションを使用して転送
            CTransferByReflection.Transfer(source, CType(ret, Object))

            '上書きはないようだが一応やっておく
            ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return ret
        End Function


    End Class
End Namespace
