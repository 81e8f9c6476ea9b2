' Converts V60 program key entries to V611, singly or as a collection with no filtering. Each item
' gets SetDefault(True), then has matching properties copied through
' CTransferByReflection.Transfer, then has EditFlag set from CCommon.GetEditFlag so that the
' mapped value replaces whatever the transfer wrote.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V60toV611.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611


Namespace V60toV611.Address
    Public Class CProgramKey
#Region " ファンクションキー変換処理 "

        Public Shared Function Convert(ByVal sourceList As V60.Device.Address.CProgramKeyCollection) As V611.Device.Address.CProgramKeyCollection
            Dim convertedList As New V611.Device.Address.CProgramKeyCollection
            For Each source As V60.Device.Address.CProgramKey In sourceList
                convertedList.Add(Convert(source))
            Next
            Return convertedList
        End Function

        Public Shared Function Convert(ByVal source As V60.Device.Address.CProgramKey) As V611.Device.Address.CProgramKey
            Dim convertedItem As New V611.Device.Address.CProgramKey
            convertedItem.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(convertedItem))
            '変換が必要な属性については変換をしてから代入する。
            convertedItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return convertedItem
        End Function
#End Region


    End Class
End Namespace
