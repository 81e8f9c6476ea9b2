' Converts V55 program keys into V511s ones by applying SetDefault(True), copying properties with
' CTransferByReflection and then setting EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.Common

Namespace V55tov511s.Address
    Public Class CProgramKey
#Region "Method"
        ''' <summary>
        ''' Converts each key in order, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CProgramKeyCollection) As DataObjectV511s.Device.Address.CProgramKeyCollection
            Dim t As New DataObjectV511s.Device.Address.CProgramKeyCollection
            Dim item As DataObjectV55.Device.Address.CProgramKey

            For Each item In sourceList
                t.Add(CProgramKey.Convert(item))
            Next item
            Return t
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CProgramKey) As DataObjectV511s.Device.Address.CProgramKey
            Dim obj As Object
            Dim t As New DataObjectV511s.Device.Address.CProgramKey
            t.SetDefault(True)

            'コピー
            obj = t
            CTransferByReflection.Transfer(source, obj)
            ' This runs after the transfer, so the mapped edit flag overrides any value copied by
            ' reflection.
            t.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            Return t
        End Function
#End Region
    End Class 'CProgramKey
End Namespace
