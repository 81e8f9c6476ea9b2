' Converts V3.4 program keys to the V31 format, as a list or one at a time, by passing the
' V34toV40 Convert result straight to the V40toV31 Convert.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV34 = DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V34toV31.Address
    ''' <summary>
    ''' V3.4 data reaches V31 through V4.0: this part's V34toV40 step, then the V40toV31 step.
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' The V34toV40 list step adds one converted item per source item, so the list handed to
        ''' V40toV31 has the same count as sourceList.
        ''' </summary>
        Public Shared Overloads Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKeyCollection) As DataObjectV31.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CProgramKey.Convert(sourceList))
        End Function

        Public Shared Overloads Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CProgramKey) As DataObjectV31.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CProgramKey.Convert(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Address.CProgramKey.Convert(source))
        End Function
    End Class
End Namespace
