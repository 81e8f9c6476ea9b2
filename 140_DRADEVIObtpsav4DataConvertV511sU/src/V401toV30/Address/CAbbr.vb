' Converts V401 abbreviation entries and collections into DataObjectV30 objects by forwarding
' every call to UnityToUnity.V401toV30.Address.CAbbr. DataObjectV20 aliases the V401 source and
' DataObjectV11 the v3 destination. Besides CreateCollection, MoveCollection and ConvertItem, two
' Convert overloads exist. The compiler picks one by the argument's type: a collection or a single
' entry.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V401toV30.Address

    Public Class CAbbr

#Region "Create Instance"

        ''' <summary>
        ''' The result is the collection the forwarded CreateCollection builds from sourceList.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV11.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

#End Region

#Region "Move to"

        ''' <summary>
        ''' destList is ByRef, so a rebinding by the forwarded call reaches the caller. The Integer
        ''' comes back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, ByRef destList As DataObjectV11.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "Convert"

        ''' <summary>
        ''' dest is ByRef, so the caller's variable may be replaced as well as returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, ByRef dest As DataObjectV11.Device.Address.CAbbr) As DataObjectV11.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This overload is chosen when a CAbbrCollection is passed and takes no destination
        ''' argument. It forwards to a different target method than CreateCollection does.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV11.Device.Address.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CAbbr.Convert(sourceList)
        End Function

        ''' <summary>
        ''' This overload is chosen for a single CAbbr and returns the converted entry without a
        ''' dest argument.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV20.Device.Address.CAbbr) As DataObjectV11.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV30.Address.CAbbr.Convert(source)
        End Function

#End Region


    End Class

End Namespace
