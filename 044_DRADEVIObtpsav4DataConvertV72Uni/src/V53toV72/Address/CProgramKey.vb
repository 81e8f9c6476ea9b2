' Converts V53 CProgramKey entries to V72, one at a time or as a collection converted entry by
' entry in order. Each entry gets SetDefault(True), then CTransferByReflection.Transfer with its
' source, and finally its edit flag mapped through CCommon.GetEditFlag, following the same pattern
' as CAbbr.Convert.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V53toV72.Common

Namespace V53toV72.Address
    ''' <summary>
    ''' プログラムキー
    ''' </summary>
    Public Class CProgramKey

#Region "変換処理"

        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CProgramKeyCollection) As DataObjectV72.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV72.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV53.Device.Address.CProgramKey In sourceList
                destList.Add(Convert(source))
            Next

            Return (destList)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CProgramKey) As DataObjectV72.Device.Address.CProgramKey
            Dim dest As New DataObjectV72.Device.Address.CProgramKey
            dest.SetDefault(True)

            ' The edit flag is set after the transfer so that the mapped value is what remains.
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return (dest)
        End Function

#End Region

    End Class
End Namespace
