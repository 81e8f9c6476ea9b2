Imports System
Imports System.Collections.Generic


Imports DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32.Address
    ''' <summary>
    ''' Abbr class converting from version [2.20] to [3.22]
    ''' [GUI only]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' Convert list of Address Book(Abbr) collection: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">collection [2.20] need convert</param>
        ''' <returns>collection [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection) As DataObjectV32.Device.Address.CAbbrCollection
            ' Calls the v3 DataConvertV32 converter straight from [2.20]. No [3.0] step is made
            ' here, unlike the user MoveCollection.
            Dim destList As DataObjectV32.Device.Address.CAbbrCollection = DataConvertV32.V20toV32.Address.CAbbr.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>
        ''' Move collection: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">Collection [2.20] need load data</param>
        ''' <param name="destList">Collection [3.22] need save data</param>
        ''' <param name="intStartIndex">start location index in collection [3.22]</param>
        ''' <returns>Lastest location index of collection [3.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.Address.CAbbrCollection, ByRef destList As DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and passed on, so a collection the converter creates or replaces
            ' reaches the caller. The index is returned as the converter gives it, with no
            ' adjustment.
            Dim abc As Integer = DataConvertV32.V20toV32.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            Return abc
        End Function

        ''' <summary>
        ''' Convert Object: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">Object [2.20] need convert</param>
        ''' <param name="dest">Object [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>Object [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.Address.CAbbr, ByRef dest As DataObjectV32.Device.Address.CAbbr) As DataObjectV32.Device.Address.CAbbr
            ' Delegates the item conversion, and the caller's dest reference is updated if the
            ' converter assigns it.
            Dim abc As DataObjectV32.Device.Address.CAbbr = DataConvertV32.V20toV32.Address.CAbbr.ConvertItem(source, dest)
            Return abc
        End Function

    End Class
End Namespace
