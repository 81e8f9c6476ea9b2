' Converts Address CAbbr data from the V345 objects down to the V20 ones by chaining three
' existing converters: V345 to V30, V30 to V23, then V23 to V20. Each method builds the
' intermediate objects fresh and hands only the final V23 result to the V20 converter, which is
' the only step that sees the caller's destination.
Namespace V345toV20.Address
    Public Class CAbbr
        Public Shared Function CreateCollection( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection _
         ) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(objV23)
        End Function
        ''' <summary>
        ''' The whole source list is converted to V23 first. intStartIndex and destList matter only
        ''' to the final V23-to-V20 move, whose count is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbrCollection, _
         ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
         ByVal intStartIndex As Integer _
         ) As Integer
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(objV23, destList, intStartIndex)
        End Function
        Public Shared Function ConvertItem( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CAbbr, _
         ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
         ) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' The intermediate steps get Nothing as their destination, so they create new objects;
            ' dest is passed only to the last step.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Address.CAbbr.ConvertItem( _
                        source _
                        , Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
