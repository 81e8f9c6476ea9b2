' Converts V53 program keys, singly or as a collection, to V30 by passing each through the V31
' form. The V53-to-V31 Convert runs first, and its output goes to the V31-to-V30 Convert.
Imports System
Imports System.Text

Namespace V53toV30.Address
Public Class CProgramKey
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection

        Dim _List As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection()
        Return V31toV30.Address.CProgramKey.Convert(V53toV31.Address.CProgramKey.Convert(sourceList))
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey

        Return V31toV30.Address.CProgramKey.Convert(V53toV31.Address.CProgramKey.Convert(source))
    End Function
End Class
End Namespace
