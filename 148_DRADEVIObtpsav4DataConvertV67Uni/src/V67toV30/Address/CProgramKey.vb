' Converts V67 program keys, singly or as a list, to V30 in two steps, V67 to V31 and then V31 to
' V30, with each step taking the previous step's output.
Imports DRADEVIO.bt.psa.v3


Namespace V67toV30.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DataObjectV67.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection
            Dim temp1 As DataObjectV31.Device.Address.CProgramKeyCollection = New DataObjectV31.Device.Address.CProgramKeyCollection()
            ' The V31 list returned here is the input to the second step.
            temp1 = DataConvertV67.UnityToUnity.V67toV31.Address.CProgramKey.Convert(sourceList)
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CProgramKey.Convert(temp1)
        End Function

        Public Shared Function Convert(ByVal source As DataObjectV67.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey
            ' A single key takes the same route and order as a list.
            Dim temp1 As DataObjectV31.Device.Address.CProgramKey = DataConvertV67.UnityToUnity.V67toV31.Address.CProgramKey.Convert(source)
            Return DataConvertV67.UnityToUnity.V31toV30.Address.CProgramKey.Convert(temp1)
        End Function

    End Class
End Namespace
