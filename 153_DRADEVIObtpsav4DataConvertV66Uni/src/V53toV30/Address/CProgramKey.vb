' Converts V53 program keys, singly or as a collection, to V30 via V31. Each call runs the
' V53-to-V31 converter and returns what the V31-to-V30 converter makes of its result.
Imports DRADEVIO.bt.psa

Namespace V53toV30.Address
    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim oTmpList As New v3.DataObjectV31.Device.Address.CProgramKeyCollection

            oTmpList = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CProgramKey.Convert(sourceList)
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CProgramKey.Convert(oTmpList)
        End Function
        ''' <summary>
        ''' No destination is passed to either stage; the result is whatever V30 object the second
        ''' stage returns.
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Dim oTmp As v3.DataObjectV31.Device.Address.CProgramKey = v4.DataConvertV66.UnityToUnity.V53toV31.Address.CProgramKey.Convert(source)
            Return v4.DataConvertV66.UnityToUnity.V31toV30.Address.CProgramKey.Convert(oTmp)
        End Function
    End Class
End Namespace
