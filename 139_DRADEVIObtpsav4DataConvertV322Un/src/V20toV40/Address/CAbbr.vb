Imports System
Imports System.Collections.Generic


Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V20toV40.Address
    ''' <summary>
    ''' Abbr class converting from version [2.20] to [4.22]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Convert list of Address Book(Abbr) collection: Object version [2.20] -> [4.22]
        ''' </summary>
        ''' <param name="sourceList">collection [2.20] need convert</param>
        ''' <returns>collection [4.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection
            ' Builds the collection through the v4 converter, so its type is the DataObjectV40 one
            ' this wrapper exposes.
            Dim destList As DataObjectV40.Device.Address.CAbbrCollection = DataConvertV40.UnityToUnity.V20toV40.Address.CAbbr.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>
        ''' Move collection: Object version [2.20] -> [4.22]
        ''' </summary>
        ''' <param name="sourceList">Collection [2.20] need load data</param>
        ''' <param name="destList">Collection [4.22] need save data</param>
        ''' <param name="intStartIndex">start location index in collection [4.22]</param>
        ''' <returns>Lastest location index of collection [4.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, ByRef destList As DataObjectV40.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and forwarded, so if the converter replaces the collection the
            ' caller sees the new one. The returned index comes back from the converter unchanged.
            Dim abc As Integer = DataConvertV40.UnityToUnity.V20toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            Return abc
        End Function

        ''' <summary>
        ''' Convert Object: Object version [2.20] -> [4.22]
        ''' </summary>
        ''' <param name="source">Object [2.20] need convert</param>
        ''' <param name="dest">Object [4.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>Object [4.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, ByRef dest As DataObjectV40.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr
            ' dest is forwarded ByRef, so passing Nothing or an existing instance follows the
            ' converter's rule in the summary above.
            Dim abc As DataObjectV40.Device.Address.CAbbr = DataConvertV40.UnityToUnity.V20toV40.Address.CAbbr.ConvertItem(source, dest)
            Return abc
        End Function

    End Class
End Namespace
