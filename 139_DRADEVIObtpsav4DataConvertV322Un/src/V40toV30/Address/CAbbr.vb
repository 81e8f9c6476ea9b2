' Republishes the V4.0-to-V3.0 address conversions for abbreviated entries, group entries and
' program keys under this assembly's V40toV30.Address namespace. Each method forwards its
' arguments unchanged to the same-named class and method in DataConvertV40.UnityToUnity and
' returns that result, so all conversion rules live there. The Convert overloads in each class
' differ only in taking a collection or a single item. The compiler picks between them from the
' argument's declared type.
Imports DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV30.Address
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CAbbr

        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and intStartIndex is passed as given; the returned Integer comes
        ''' straight from DataConvertV40.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection , ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection , ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByRef, so an object assigned by DataConvertV40 reaches the caller.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV40.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CAbbr offers two ways to convert a collection, CreateCollection and Convert. Both only
        ''' forward, so any difference between their results comes from DataConvertV40.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CAbbr.Convert(source)
        End Function
    End Class

    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' CGroupAbbr and CProgramKey expose only the Convert pair, with no slot-filling
        ''' MoveCollection.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CGroupAbbr.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CGroupAbbr.Convert(source)
        End Function
    End Class

    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CProgramKey

        Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV40.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CProgramKey.Convert(sourceList)
        End Function

        Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV40.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30.Address.CProgramKey.Convert(source)
        End Function
    End Class
End Namespace
