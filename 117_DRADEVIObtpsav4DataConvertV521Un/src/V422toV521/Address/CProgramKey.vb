' Converts V422 program-key records to V521, either individually or as a collection in source
' order with no filtering. Each item starts from V521 defaults, takes matching properties through
' CTransferByReflection, and then has its edit flag mapped explicitly.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V422toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address

Namespace V422toV521.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV422.Device.Address.CProgramKeyCollection) As DataObjectV521.Device.Address.CProgramKeyCollection
            Dim objWork As New DataObjectV521.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV422.Device.Address.CProgramKey In sourceList
                objWork.Add( _
                    Convert(source))
            Next

            Return objWork
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV422.Device.Address.CProgramKey) As DataObjectV521.Device.Address.CProgramKey
            Dim dest As New DataObjectV521.Device.Address.CProgramKey
            ' Defaults come first so that properties the reflection copy does not fill keep V521
            ' values.
            dest.SetDefault(True)

            ' 個別に対応しなくてもいい項目はリフレクションで処理
            Dim destObj As Object = dest 'Object型の変数にキャストして渡す
            Call CTransferByReflection.Transfer(source, destObj)

            ' 変換対象クラス毎の個別に対応する項目
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
