' Converts address-book abbreviation entries from V23 to V53 by chaining two steps: the v3
' namespace's V23 to V30 converter, then the V30toV53 converter. Each method builds the
' intermediate V30 object locally and drops it after the second step, so callers only ever see V23
' input and V53 output.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports V23CAbbrCollection = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
Imports V23CAbbr = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
Imports V30CAbbrCollection = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
Imports V30CAbbr = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
Imports V53CAbbrCollection = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
Imports V53CAbbr = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address

Namespace V23toV53.Address
    Public Class CAbbr
        ''' <summary>
        ''' and CAbbrCollection creation method
        ''' </summary>
        ''' <param name="sourceList">source object</param>
        ''' <returns>created CAbbrCollection</returns>
        ''' <remarks> </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V23CAbbrCollection) As V53CAbbrCollection

            ' The inner call runs first, converting the V23 collection to V30, and that V30
            ' collection is then converted to V53.
            Return V30toV53.Address.CAbbr.CreateCollection(V30.CAbbr.CreateCollection(sourceList))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V23CAbbrCollection, ByRef destList As V53CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Only the second step touches destList; the V30 collection is always created afresh
            ' here rather than moved.
            Dim abc As V30CAbbrCollection = V30.CAbbr.CreateCollection(sourceList)

            Return V30toV53.Address.CAbbr.MoveCollection(abc, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As V23CAbbr, ByRef dest As V53CAbbr) As V53CAbbr
            Dim target As V30CAbbr
            ' Passing Nothing keeps the caller's dest out of the V30 step; dest is used only by
            ' the V53 step.
            target = V30.CAbbr.ConvertItem(source, Nothing)

            Return V30toV53.Address.CAbbr.ConvertItem(target, dest)


        End Function

    End Class
End Namespace
