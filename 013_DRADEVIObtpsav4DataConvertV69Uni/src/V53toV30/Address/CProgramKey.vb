' Converts program keys from V53 to V30 in two steps through V31 objects, both for whole
' collections and for single keys.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V53toV30.Address
    Public Class CProgramKey

#Region "Convert V53 To V30"

        ''' <summary>
        ''' The V53-to-V31 collection result is passed to the V31-to-V30 converter, and that
        ''' converter's result is returned.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim bufV31 As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection()
            bufV31 = V53toV31.Address.CProgramKey.Convert(sourceList)

            Return V31toV30.Address.CProgramKey.Convert(bufV31)
        End Function

        ''' <summary>
        ''' Converts a single program key through a V31 key.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            Dim bufV31 As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey = V53toV31.Address.CProgramKey.Convert(source)

            Return V31toV30.Address.CProgramKey.Convert(bufV31)
        End Function

#End Region

    End Class

End Namespace
