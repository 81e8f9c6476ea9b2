' Converts V2.0 CAbbr address data, as whole collections or single items, to the V6.0 data
' objects. Each method carries the V2.0 value to V2.3 and then V3.0 with the existing stage
' converters. It then hands the V3.0 value to the V3.0-to-V6.0 converter, which alone sees the
' caller's destination. MoveCollection differs from CreateCollection only at that last step, where
' items go into an existing list from a start index and a count is returned.
Option Explicit On
Option Strict On

Namespace V20toV60.Address

    Public Class CAbbr

        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>Destination list.</returns>
        Public Shared Function CreateCollection(ByVal sourceList As BT.PSA.v2.DataObject.Device.Address.CAbbrCollection) As BT.PSA.v4.DataObjectV60.Device.Address.CAbbrCollection
            Dim destList As BT.PSA.v4.DataObjectV60.Device.Address.CAbbrCollection
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.Address.CAbbrCollection

            ' The inner V2.0-to-V2.3 call runs first, and its collection feeds the V2.3-to-V3.0
            ' call.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            destList = DataConvertV60.UnityToUnity.V30toV60.Address.CAbbr.CreateCollection(v3_data)

            Return destList
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <param name="destList">Destination list.</param>
        ''' <param name="intStartIndex">StartIndex</param>
        ''' <returns>Count.</returns>
        Public Shared Function MoveCollection(ByVal sourceList As BT.PSA.v2.DataObject.Device.Address.CAbbrCollection, _
                                                ByRef destList As BT.PSA.v4.DataObjectV60.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The earlier stages build collections rather than moving items, so only the final
            ' step touches destList and uses intStartIndex.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))

            Return DataConvertV60.UnityToUnity.V30toV60.Address.CAbbr.MoveCollection(v3_data, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertItem(ByVal source As BT.PSA.v2.DataObject.Device.Address.CAbbr, _
                                            ByRef dest As BT.PSA.v4.DataObjectV60.Device.Address.CAbbr) _
                                         As BT.PSA.v4.DataObjectV60.Device.Address.CAbbr
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.Address.CAbbr

            ' Nothing is the working destination at both earlier stages; dest, passed ByRef, is
            ' offered only to the V3.0-to-V6.0 step.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV60.UnityToUnity.V30toV60.Address.CAbbr.ConvertItem(v3_data, dest)
        End Function
    End Class


End Namespace
