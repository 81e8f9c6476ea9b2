' Converts V2 address abbreviation data to V67 by running it through the V20toV23, V23toV30 and
' V30toV67 converters in that order. CreateCollection nests all three calls, MoveCollection builds
' a V30 collection before the last stage places it into destList, and ConvertItem hands dest only
' to the last stage.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV67.Address
    'COPY4.9、変更無し
    Public Class CAbbr
#Region "CreateCollection"
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection) _
                        As DataObjectV67.Device.Address.CAbbrCollection
            ' The innermost call runs first, so the V2 list becomes V23, then V30, then the V67
            ' collection that is returned.
            Return DataConvertV67.UnityToUnity.V30toV67.Address.CAbbr.CreateCollection( _
                        DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function
#End Region

#Region "MoveCollection"
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV67.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim converted As DataObjectV30.Device.Address.CAbbrCollection

            converted = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList))
            ' destList and intStartIndex reach only the V30toV67 step, and its Integer result is
            ' returned unchanged.
            Return DataConvertV67.UnityToUnity.V30toV67.Address.CAbbr.MoveCollection(converted, destList, intStartIndex)
        End Function
#End Region

#Region "ConvertItem"
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV67.Device.Address.CAbbr) _
                                           As DataObjectV67.Device.Address.CAbbr
            Dim converted As DataObjectV30.Device.Address.CAbbr
            Dim dobj As DataObjectV67.Device.Address.CAbbr
            ''Unit to Unit
            converted = DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                        DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing)

            dobj = DataConvertV67.UnityToUnity.V30toV67.Address.CAbbr.ConvertItem(converted, dest)
            Return dobj

        End Function
#End Region

    End Class
End Namespace
