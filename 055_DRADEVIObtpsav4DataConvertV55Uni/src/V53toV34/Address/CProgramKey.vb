' Converts 5.3 program-key entries into 3.4 entries, one per source entry and in the same order.
' Each entry starts from 3.4 defaults and receives its properties through CTransferByReflection.
' Its EditFlag is then mapped by CCommon.GetEditFlag; because this runs after the transfer, the
' mapped flag is the final value.
Namespace V53toV34.Address
    ''' <summary>
    ''' DataConvertV55 ③統合⇔③統合用、Address.CProgramKey.vb
    ''' </summary>
    Public Class CProgramKey
        ''' <summary>
        ''' ［3.4］側へ変換
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey In sourceList
                result.Add(Convert(source))
            Next

            Return result
        End Function

        ''' <summary>
        ''' ［3.4］側へ変換
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey
            Dim destObject As Object
            Dim dest As DataObjectV34.Device.Address.CProgramKey = New DataObjectV34.Device.Address.CProgramKey
            ' Defaults are set before the transfer, so transferred values overwrite them rather
            ' than the reverse.
            dest.SetDefault(True)

            ' プロパティ複写
            destObject = dest
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlag 複写
            dest.EditFlag = DataConvertV55.UnityToUnity.V53toV34.Common.CCommon.GetEditFlag(source.EditFlag)

            ' Returns dest, the object created above, whatever destObject refers to after the
            ' transfer.
            Return dest
        End Function
    End Class
End Namespace
