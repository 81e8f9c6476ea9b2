' Converts abbreviation address entries from V612 to V23 in two hops: V612 to V30 first, then V30
' to V23 through the existing V30 converter. Each method builds the V30 intermediate and hands it
' to the matching V30-to-V23 method.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V612toV23.Address

Public Class CAbbr

    Public Shared Function CreateCollection(ByVal sourceList As V612.CAbbrCollection) As V23.CAbbrCollection
        Dim convertTmpCollection As V30.CAbbrCollection = V612toV30.Address.CAbbr.CreateCollection(sourceList)

        Return V30toV23.Address.CAbbr.CreateCollection(convertTmpCollection)
    End Function

    ''' <summary>
    ''' The entire source list is converted to V30 before any slot filling. Slot selection and the
    ''' returned count come from the V30-to-V23 MoveCollection.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V612.CAbbrCollection, _
                                                    ByRef destList As V23.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
        Dim convertTmpCollection As V30.CAbbrCollection = V612toV30.Address.CAbbr.CreateCollection(sourceList)

        Return V30toV23.Address.CAbbr.MoveCollection(convertTmpCollection, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' The intermediate is always created fresh, while the caller's dest goes on to the second
    ''' stage to be filled or created there.
    ''' </summary>
    Public Shared Overloads Function ConvertItem(ByVal source As V612.CAbbr, ByRef dest As V23.CAbbr) As V23.CAbbr

        Dim convertTmp As V30.CAbbr = V612toV30.Address.CAbbr.ConvertItem(source, Nothing)

        Return V30toV23.Address.CAbbr.ConvertItem(convertTmp, dest)
    End Function
End Class
End Namespace
