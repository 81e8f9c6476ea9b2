' Converts address abbreviation entries from V2.3 to V6.11 by passing them through V3.0. The
' V2.3-to-V3.0 converter runs first, and its output goes to the V3.0-to-V6.11 converter, whose
' result is returned. The collection, move and item paths all use this same pair of stages, so the
' field mapping lives in those converters and not here.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address


Namespace V23toV611.Address
    Public Class CAbbr
        ''' <summary>
        ''' V2.3→V6.11差分変換
        ''' </summary>
        ''' <param name="sourceList">変換元V2.3データオブジェクト</param>
        ''' <returns>変換先V6.11データオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection
            ' The whole V2.3 list is turned into a V3.0 collection first. Stage two then builds
            ' the returned V6.11 collection from it.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection =
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Address.CAbbr.CreateCollection(Temp)
        End Function


        ''' <summary>
        ''' Moves the converted entries into destList starting at intStartIndex.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer


            ' The intermediate is built with CreateCollection, not a move, so the first stage
            ' never touches destList.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection =
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)

            ' The Integer returned comes straight from the second stage's MoveCollection.
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Address.CAbbr.MoveCollection(Temp, destList, intStartIndex)


        End Function

        ''' <summary>
        ''' V2.3→V6.11 アイテム変換
        ''' </summary>
        ''' <param name="source">変換元V2.3データオブジェクト</param>
        ''' <param name="dest">変換先V6.11データオブジェクト</param>
        ''' <returns>変換先V6.11データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
            ' Passing Nothing as the destination lets stage one produce the V3.0 entry itself.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr =
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            ' Only here does the caller's ByRef dest take part, handed to stage two along with the
            ' V3.0 entry.
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Address.CAbbr.ConvertItem(Temp, dest)
        End Function

    End Class
End Namespace
