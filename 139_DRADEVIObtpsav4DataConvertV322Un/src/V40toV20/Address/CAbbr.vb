Option Strict On

Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.Address

Namespace V40toV20.Address
    ''' <summary>
    ''' Converts V4.0 address abbreviations down to the V2.0 types through the V40toV20 library
    ''' converter, with no checks of its own. The v2 prefix in the signatures resolves through the
    ''' enclosing DRADEVIO.bt.psa namespace.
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
        Public Shared Function CreateCollection(ByVal sourceList As v4Object.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection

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
        Public Shared Function MoveCollection(ByVal sourceList As v4Object.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so a collection the library creates or replaces reaches the
            ' caller if the library also takes it ByRef. The returned index is passed through
            ' untouched.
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
        Public Shared Function ConvertItem(ByVal source As v4Object.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr

            ' dest is ByRef. Read the result from the return value or from dest.
            Return v4Convert.CAbbr.ConvertItem(source, dest)
        End Function

#End Region

    End Class
End Namespace
