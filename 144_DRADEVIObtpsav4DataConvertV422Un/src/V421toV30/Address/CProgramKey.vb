' Converts program keys, singly or as a collection, from V421 to V30 by calling the V421toV31
' stage and then the V31toV30 stage. The class stays free of field logic and state.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30
Imports V421toV31 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV31


Namespace V421toV30.Address
    Public Class CProgramKey
#Region " Public Methods "
        Public Shared Function Convert(ByVal sourceList As V421.Device.Address.CProgramKeyCollection) As V30.Device.Address.CProgramKeyCollection
            Dim reObj As New V31.Device.Address.CProgramKeyCollection

            ' The result of the V421toV31 stage is what goes on to the second stage.
            reObj = V421toV31.Address.CProgramKey.Convert(sourceList)
            Convert = V31toV30.Address.CProgramKey.Convert(reObj)
        End Function 'Convert

        Public Shared Function Convert(ByVal source As V421.Device.Address.CProgramKey) As V30.Device.Address.CProgramKey
            ' The single-item path uses the same two stages, with the V31 object as a short-lived
            ' bridge.
            Dim reObj As V31.Device.Address.CProgramKey = V421toV31.Address.CProgramKey.Convert(source)

            Convert = V31toV30.Address.CProgramKey.Convert(reObj)
        End Function 'Convert
#End Region 'Public
    End Class 'CProgramKey
End Namespace
