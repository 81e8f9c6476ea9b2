' Converts V61 program-key entries to V66, singly or for a whole collection, by overlaying a
' reflection-based property transfer on SetDefault(True) defaults and then translating the edit
' flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V61toV66.Common

Namespace V61toV66.Address
    Public Class CProgramKey

        '-------------------------------------------------------------------------------
        ' 機能：複数件変換用関数
        '　引数：sourceList  元リスト
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal sourceList As DataObjectV61.Device.Address.CProgramKeyCollection) _
                           As DataObjectV66.Device.Address.CProgramKeyCollection
            ' Converts every source entry in order, with no filtering.
            Dim destList As New DataObjectV66.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV61.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        '-------------------------------------------------------------------------------
        ' 機能：データ変換関数
        '　引数：source データオブジェクト(読込時)
        '-------------------------------------------------------------------------------
        Public Shared Function Convert(ByVal source As DataObjectV61.Device.Address.CProgramKey) _
                            As DataObjectV66.Device.Address.CProgramKey

            Dim obj As Object
            Dim dest As New DataObjectV66.Device.Address.CProgramKey()
            ' Defaults are set before the transfer, so properties it does not write keep the
            ' SetDefault values.
            dest.SetDefault(True)
            obj = dest
            ' The transfer receives the Object-typed obj, which refers to the same instance as
            ' dest.
            CTransferByReflection.Transfer(source, obj)

            ' Written after the transfer, so the translated edit flag, and not whatever reflection
            ' copied, ends up on the result.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class
End Namespace
