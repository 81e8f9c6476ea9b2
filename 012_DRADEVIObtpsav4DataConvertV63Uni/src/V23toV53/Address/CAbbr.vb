' Converts V23 address abbreviation data to V53 in two stages: the V23-to-V30 converter runs
' first, and its V30 result goes to the V30-to-V53 converter, whose output is returned. Both
' collection methods build a complete intermediate V30 collection before the second stage. The
' single-item method starts the first stage with no destination object, so only the caller's dest
' reaches the last stage.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address

Namespace V23toV53.Address

    Public Class CAbbr
        ''' <summary>
        ''' List data convert
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <returns>ConvertList</returns>
        ''' <remarks>Convert List function</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' Intermediate V30 collection that lives only for this call; the V53 result is built
            ' from it, not from sourceList directly.
            Dim objNew As v30.Device.Address.CAbbrCollection

            'init object
            objNew = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(objNew)

        End Function

        ''' <summary>
        ''' List data convert
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <param name="destList">dest List</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <returns>int value</returns>
        ''' <remarks>Convert List function</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V30 first; placing items into destList from
            ' intStartIndex is left to the V30-to-V53 MoveCollection, and its integer result is
            ' passed back unchanged.
            Dim objNew As v30.Device.Address.CAbbrCollection

            'init object
            objNew = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            'convert from V30 to V53
            Return v4.DataConvertV63.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(objNew, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

            Dim sourceObj As v23.Device.Address.CAbbr
            Dim destObj As v30.Device.Address.CAbbr
            Dim Objectnull As v30.Device.Address.CAbbr = Nothing

            sourceObj = source
            ' The first stage is given Nothing as its destination, so the V30 object used below is
            ' whatever this call returns, not Objectnull.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(sourceObj, Objectnull)

            Objectnull = Nothing

            Return v4.DataConvertV63.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(destObj, dest)

        End Function
    End Class
End Namespace
