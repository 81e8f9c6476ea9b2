' Converts V20 address abbreviation entries and their collections to the V51 types. Data is passed
' through the V20 to V23 converter, then V23 to V30, then the V30tov51 converter, with each stage
' taking the previous stage's output. Intermediate stages get Nothing or a freshly built
' collection, and only the last stage sees the caller's destination or start index.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23Convert = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V31Convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V50Convert = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20tov51.Address
    ''' <summary>Class that implementing the convert CAbbr</summary>
    Public Class CAbbr
        ''' <summary>Create instance of class CAbbrCollection from source</summary>
        Public Shared Function CreateCollection(ByVal sourceList As V20.Device.Address.CAbbrCollection) As V51.Device.Address.CAbbrCollection
            ' The collection is rebuilt as V23 and then as V30 before the final stage creates the
            ' V51 collection that is returned.
            Return V50Convert.UnityToUnity.V30tov51.Address.CAbbr.CreateCollection _
            (
                V31Convert.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection _
                (
                    V23Convert.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
                )
            )
        End Function

        ''' <summary>Move collection from source to dest</summary>
        ''' <param name="sourceList">the collection from source</param>
        ''' <param name="destList">the collection contain result</param>
        ''' <returns>How many element is moved</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V20.Device.Address.CAbbrCollection _
                                              , ByRef destList As V51.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) _
                                              As Integer
            ' The first two stages build a temporary V30 collection. The final MoveCollection
            ' places its elements into destList from intStartIndex and returns how many were
            ' moved, so range and empty-input behaviour come from that stage.
            Return V50Convert.UnityToUnity.V30tov51.Address.CAbbr.MoveCollection _
            (
                V31Convert.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection _
                (
                    V23Convert.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
                ),
                destList,
                intStartIndex
            )
        End Function

        ''' <summary>Convert CAbbr value</summary>
        Public Shared Function ConvertItem(ByVal source As V20.Device.Address.CAbbr, ByRef dest As V51.Device.Address.CAbbr) As V51.Device.Address.CAbbr
            ' Each intermediate stage gets Nothing and so returns its own object. The caller's
            ' dest is filled or replaced only by the V30tov51 call, whose result is returned.
            Return V50Convert.UnityToUnity.V30tov51.Address.CAbbr.ConvertItem _
            (
                V31Convert.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem _
                (
                    V23Convert.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing),
                    Nothing
                ),
                dest
            )
        End Function
    End Class
End Namespace
