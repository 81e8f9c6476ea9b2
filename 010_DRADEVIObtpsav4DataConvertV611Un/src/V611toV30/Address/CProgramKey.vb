' Converts Ver.6.11 program key entries to Ver.3.0, either as a whole collection or one at a time.
' Each passes through the Ver.6.11-to-Ver.3.1 converter and then the Ver.3.1-to-Ver.3.0 converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV31
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31

Namespace V611toV30.Address
    Public Class CProgramKey
        ''' <summary>
        ''' The list goes through both stages as a whole. The Ver.3.0 collection built by the second
        ''' stage is returned.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim destListV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

            'To Ver3.1
            destListV31 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31.Address.CProgramKey.Convert(sourceList)

            'To Ver3.0
            destList = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV30.Address.CProgramKey.Convert(destListV31)

            Return destList
        End Function

        ''' <summary>
        ''' Same two stages for a single key. No destination is taken, so each stage supplies its
        ''' own object.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            Dim sourceV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey


            'To Ver3.1
            sourceV31 = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV31.Address.CProgramKey.Convert(source)

            'To Ver3.0
            dest = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV30.Address.CProgramKey.Convert(sourceV31)

            Return dest
        End Function
    End Class
End Namespace
