' Converts CGroupAbbr data from the V322 object model to V30 by handing each Convert overload to
' the matching converter in DataConvertV322.UnityToUnity.V322toV30.Address.CGroupAbbr.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.Xml.Serialization

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV3 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V322toV30.Address
    ''' <summary>
    '''         Class for converting CGroupAbbr data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' The collection overload is chosen when a CGroupAbbrCollection is passed; single items
        ''' use the overload below.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As POLV4.Device.Address.CGroupAbbrCollection) As POLV3.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As POLV4.Device.Address.CGroupAbbr) As POLV3.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV30.Address.CGroupAbbr.Convert(source)
        End Function


    End Class
End Namespace
