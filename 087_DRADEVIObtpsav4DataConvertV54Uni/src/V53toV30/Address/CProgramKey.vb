' Converts V53 program keys, either singly or as a collection, to V30 in two steps: first to V31
' with V53toV31, then to V30 with V31toV30. Each overload returns the object produced by the
' second step.
Option Strict On

Imports System
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Address
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Dim tempList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKeyCollection

            tempList = V53toV31.Address.CProgramKey.Convert(sourceList)

            Return V31toV30.Address.CProgramKey.Convert(tempList)
        End Function

        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKey
            'VersionUp copy+paste
            Dim temp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CProgramKey

            ' The V31 intermediate serves only as input to the V31toV30 converter and is not
            ' returned.
            temp = V53toV31.Address.CProgramKey.Convert(source)

            Return V31toV30.Address.CProgramKey.Convert(temp)
        End Function
    End Class
End Namespace
