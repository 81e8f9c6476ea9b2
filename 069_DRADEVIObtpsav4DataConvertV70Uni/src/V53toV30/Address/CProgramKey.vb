' Converts program key entries from V53 to V30, either as a collection or as a single item. Both
' overloads go through the V31 model first, then from V31 to V30, and keep no state between calls.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V53toV30.Address
    ''' <summary>
    ''' CProgramKey
    ''' </summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Convert - パターン1
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CProgramKeyCollection) As CProgramKeyCollection

            ' The V31 collection is only an intermediate step.
            Dim _conv1 = V53toV31.Address.CProgramKey.Convert(sourceList)
            Return V31toV30.Address.CProgramKey.Convert(_conv1)

        End Function

        ''' <summary>
        ''' Convert - パターン2
        ''' </summary>
        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey

            Dim _conv1 = V53toV31.Address.CProgramKey.Convert(source)
            Return V31toV30.Address.CProgramKey.Convert(_conv1)

        End Function


    End Class
End Namespace
