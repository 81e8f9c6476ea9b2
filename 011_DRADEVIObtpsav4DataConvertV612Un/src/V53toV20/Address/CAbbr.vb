' Converts V53 abbreviated address entries down to the ver.20 format by chaining existing
' converters through ver.30 and ver.23, so no field is mapped here. Each public method mirrors one
' operation of the V23toV20 converter and passes it data that has already been converted to
' ver.23.
Namespace V53toV20.Address
    ''' <summary>
    ''' Class for convert data
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CAbbr

        Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection _
        ) As v2.DataObject.Device.Address.CAbbrCollection
            Dim tmpLst As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The inner call converts V53 to ver.30, and its result is converted to ver.23 before
            ' the final step to ver.20.
            tmpLst = DataConvertV612.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV612.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tmpLst)
        End Function

        Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
        ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer _
        ) As Integer
            Dim tmpLst As v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The whole source list is converted first, even if only part of it ends up in
            ' destList. The move from intStartIndex and the returned count come from the V23toV20
            ' converter.
            tmpLst = DataConvertV612.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV612.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tmpLst, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV53.Device.Address.CAbbr, _
        ByRef dest As v2.DataObject.Device.Address.CAbbr _
        ) As v2.DataObject.Device.Address.CAbbr
            '---- Convert ver.53 -> 30
            Dim src30 As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim tmp30 As v3.DataObjectV30.Device.Address.CAbbr
            ' Each intermediate step is given a Nothing destination, so only the final step writes
            ' into the caller's dest.
            tmp30 = DataConvertV612.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, src30)

            '---- Convert ver.30 -> 23
            Dim src23 As v2.DataObjectV23.Device.Address.CAbbr = Nothing
            Dim tmp23 As v2.DataObjectV23.Device.Address.CAbbr
            tmp23 = DataConvertV612.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tmp30, src23)

            '---- Convert ver.23 -> 20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tmp23, dest)
        End Function
    End Class
End Namespace
