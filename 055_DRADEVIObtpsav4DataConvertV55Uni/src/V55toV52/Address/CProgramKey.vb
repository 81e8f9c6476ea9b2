' Converts V55 program key entries into V52 ones. The collection overload maps each source entry
' in order through the single-item overload, which applies V52 defaults, copies properties with
' CTransferByReflection and then sets EditFlag from the source through CCommon.GetEditFlag.
Imports xmlSerialization = System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV52.Address

#Region "CProgramKey"
    Public Class CProgramKey '従

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection

            For Each target As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey In sourceList

                result.Add(Convert(target))

            Next

            Return result

        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey

            ' Defaults are applied before the transfer, so any property the transfer does not set
            ' keeps its V52 default.
            result.SetDefault(True)

            Dim dest As Object = result
            CTransferByReflection.Transfer(source, dest)

            result.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return result

        End Function

    End Class
#End Region

End Namespace
