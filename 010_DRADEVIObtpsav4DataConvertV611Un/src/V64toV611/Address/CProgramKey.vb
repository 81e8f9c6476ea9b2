' Converts program keys from V64 to V611, either one at a time or as a collection kept in source
' order. CTransferByReflection copies each key onto a SetDefault(True) object, and
' Common.CCommon.GetEditFlag then maps its edit flag.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityOrOriginal.Common.CTransferByReflection
Imports V64_014 = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports v611_014 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address

Namespace V64toV611.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As V64_014.CProgramKeyCollection) As v611_014.CProgramKeyCollection

            ' 変換Objを生成（0アイテム）
            Dim destList As New v611_014.CProgramKeyCollection

            ' Listの中身を首から順に回す
            For Each source As V64_014.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Shared Function Convert(ByVal source As V64_014.CProgramKey) As v611_014.CProgramKey

            Dim wObject As Object
            Dim wObjectTo As New v611_014.CProgramKey
            ' Defaults are applied first, so members the reflection transfer leaves unwritten keep
            ' them.
            wObjectTo.SetDefault(True)

            wObject = wObjectTo
            CTransferByReflection.Transfer(source, wObject)

            ' Assigned after the transfer, so the mapped flag is the final value.
            wObjectTo.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return wObjectTo
        End Function

    End Class
End Namespace
