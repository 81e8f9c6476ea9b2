' Converts CProgramKey data from the V322 object model to V30 by handing each Convert overload to
' the matching converter in DataConvertV322.UnityToUnity.V322toV30.Address.CProgramKey.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV3 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V322toV30.Address
    ''' <summary>
    '''         Class for converting CProgramKey data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' The collection overload is chosen when a CProgramKeyCollection is passed; single items
        ''' use the overload below.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As POLV4.Device.Address.CProgramKeyCollection) As POLV3.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As POLV4.Device.Address.CProgramKey) As POLV3.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CProgramKey.Convert(source)
        End Function

    End Class
End Namespace
