Option Strict On

Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.Address
Imports v2Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address

Namespace V40toV23.Address
    ''' <summary>
    ''' Converts V4.0 address abbreviations to the V2.3 types through the V40toV23 library
    ''' converter, with no checks of its own.
    ''' </summary>
    Public Class CAbbr

#Region "Shared Function"

        ''' <summary>
        ''' Create a new collection includes copy of original list element
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v4Object.CAbbrCollection) As v2.DataObjectV23.Device.Address.CAbbrCollection

            ' The fully spelled return type is the same type as v2Object.CAbbrCollection.
            Return v4Convert.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Copy elements of original list to the specified list
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v4Object.CAbbrCollection, ByRef destList As v2Object.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef. The returned index comes straight from the library.
            Return v4Convert.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Copy information from original item to the new item
        ''' </summary>
        ''' <param name="source">
        ''' </param>
        ''' <param name="dest">
        ''' </param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As v4Object.CAbbr, ByRef dest As v2Object.CAbbr) As v2Object.CAbbr

            Return v4Convert.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

    End Class
End Namespace
