' Converts V30 abbreviation (address) entries down to the V20 model in two steps. Each value goes
' first through the V30toV23 Address converter, then through the V23-to-V20 converter of the v2
' conversion library. Collections are fully converted to V23 before the V20 step runs, and single
' items pass through a local V23 temporary.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

Namespace V30toV20.Address
    Public Class CAbbr

        ''' <summary>
        ''' Abbr class from dataobjectV30 to dataobjectV20
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) _
                 As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            With sourceList
                ' The inner call produces a complete V23 collection, which is then converted as a
                ' whole into the V20 collection that is returned.
                Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(sourceList))
            End With
        End Function
        ''' <summary>
        ''' Convert from dataobjectV30 to dataobjectV20
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection,
                                              intStartIndex As Integer) As Integer

            With sourceList
                ' Only the destination list and start index come from the caller; the returned
                ' integer is the V23-to-V20 MoveCollection result, unchanged.
                Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
            End With
        End Function

        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr,
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr


            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing

            ' destTemp is passed as Nothing and reassigned from the return value, so the V20 step
            ' receives the V23 item produced here rather than anything taken from dest.
            destTemp = V30toV23.Address.CAbbr.ConvertItem(sourceTemp, destTemp)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(destTemp, dest)

        End Function

    End Class
End Namespace
