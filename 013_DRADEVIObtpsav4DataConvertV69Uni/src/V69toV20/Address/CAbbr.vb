' Converts address-book abbreviation entries from the V69 model down to the V20 model by chaining
' converters in three stages: V69 to V30, V30 to V23, then V23 to V20. No state is kept between
' calls. The first two stages only build intermediate objects, and the caller's V20 objects reach
' the last stage alone.
Imports C_V23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports T_V20 = DRADEVIO.bt.psa.v2.DataObject
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports C_V69 = DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V69toV20.Address
    Public Class CAbbr
        ''' <summary>
        ''' Converts the whole V69 collection in one pass through all three stages. The V30 and V23
        ''' collections exist only long enough for the next stage to read them.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As T_V69.Device.Address.CAbbrCollection) As T_V20.Device.Address.CAbbrCollection
            Dim v23l As T_V23.Device.Address.CAbbrCollection

            v23l = C_V69.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(C_V69.UnityToUnity.V69toV30.Address.CAbbr.CreateCollection(sourceList))
            CreateCollection = C_V23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(v23l)
        End Function

        ''' <summary>
        ''' Runs the same two conversions as CreateCollection. It then hands the V23 list, the
        ''' caller's destList and intStartIndex to the V23-to-V20 move and returns the integer that
        ''' move yields.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As T_V69.Device.Address.CAbbrCollection, ByRef destList As T_V20.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim v23l As T_V23.Device.Address.CAbbrCollection

            v23l = C_V69.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(C_V69.UnityToUnity.V69toV30.Address.CAbbr.CreateCollection(sourceList))
            MoveCollection = C_V23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(v23l, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As T_V69.Device.Address.CAbbr, ByRef dest As T_V20.Device.Address.CAbbr) As T_V20.Device.Address.CAbbr
            Dim C_V23l As T_V23.Device.Address.CAbbr
            Dim C_V30l As T_V30.Device.Address.CAbbr
            ' The first two stages get Nothing as their destination, so only the final stage
            ' writes into the caller's dest.
            C_V30l = C_V69.UnityToUnity.V69toV30.Address.CAbbr.ConvertItem(source, Nothing)
            C_V23l = C_V69.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(C_V30l, Nothing)
            Return C_V23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(C_V23l, dest)
        End Function
    End Class
End Namespace
