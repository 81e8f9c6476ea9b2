' Converts V40 program keys to V32, a whole collection or one key, by delegating both Convert
' overloads to the same-named DataConvertV40 class and returning what it gives back.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V40toV32.Address
Public Class CProgramKey

#Region "Converter"

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKeyCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList)
    End Function

    ''' <summary>
    ''' Overload resolution by argument type picks this single-key form.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CProgramKey
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source)
    End Function

#End Region

End Class
End Namespace
