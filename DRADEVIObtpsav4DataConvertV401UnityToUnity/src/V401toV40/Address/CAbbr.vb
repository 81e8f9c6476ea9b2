' Converts V4.01 address data to V4.0 by going through V5.3: address entries, group abbreviations
' and program keys, singly or as collections. Each method calls the V401toV53 converter and passes
' its result to the V53toV40 converter of the same name, both in this library's UnityToUnity
' namespace. The CAbbr CreateCollection and ConvertItem methods here are the first hop used by the
' V401toV20 and V401toV23 address converters.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V401toV40.Address
    ''' <summary>V4.01 address entries to V4.0 through V5.3 (V401toV53, then V53toV40).</summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As V401.Address.CAbbrCollection) As V40.Address.CAbbrCollection
            Return Hub.V53toV40.Address.CAbbr.CreateCollection(Hub.V401toV53.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V401.Address.CAbbrCollection, ByRef destList As V40.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' sourceList is turned into a V5.3 collection first. Only that intermediate and
            ' destList reach the V53toV40 move, whose integer is returned.
            Return Hub.V53toV40.Address.CAbbr.MoveCollection(Hub.V401toV53.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V401.Address.CAbbr, ByRef dest As V40.Address.CAbbr) As V40.Address.CAbbr
            ' A new V5.3 CAbbr receives the first hop, so dest is touched only by the second.
            Return Hub.V53toV40.Address.CAbbr.ConvertItem(Hub.V401toV53.Address.CAbbr.ConvertItem(source, New V53.Address.CAbbr), dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As V401.Address.CAbbrCollection) As V40.Address.CAbbrCollection
            ' The Convert overloads take no destination and return whatever the V53toV40 stage
            ' returns.
            Return Hub.V53toV40.Address.CAbbr.Convert(Hub.V401toV53.Address.CAbbr.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As V401.Address.CAbbr) As V40.Address.CAbbr
            Return Hub.V53toV40.Address.CAbbr.Convert(Hub.V401toV53.Address.CAbbr.Convert(source))
        End Function

    End Class

    ''' <summary>V4.01 group abbreviations to V4.0 through V5.3.</summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As V401.Address.CGroupAbbrCollection) As V40.Address.CGroupAbbrCollection
            ' Group abbreviations have only the Convert pair, overloaded on collection versus
            ' single entry, each running V401toV53 then V53toV40.
            Return Hub.V53toV40.Address.CGroupAbbr.Convert(Hub.V401toV53.Address.CGroupAbbr.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As V401.Address.CGroupAbbr) As V40.Address.CGroupAbbr
            Return Hub.V53toV40.Address.CGroupAbbr.Convert(Hub.V401toV53.Address.CGroupAbbr.Convert(source))
        End Function

    End Class

    ''' <summary>V4.01 program keys to V4.0 through V5.3.</summary>
    Public Class CProgramKey

        Public Shared Function Convert(ByVal sourceList As V401.Address.CProgramKeyCollection) As V40.Address.CProgramKeyCollection
            ' Program keys follow the same two-hop Convert pair as group abbreviations.
            Return Hub.V53toV40.Address.CProgramKey.Convert(Hub.V401toV53.Address.CProgramKey.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As V401.Address.CProgramKey) As V40.Address.CProgramKey
            Return Hub.V53toV40.Address.CProgramKey.Convert(Hub.V401toV53.Address.CProgramKey.Convert(source))
        End Function

    End Class
End Namespace
