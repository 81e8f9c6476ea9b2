' Converts v2 abbreviated address entries to V55 by nesting the V20-to-V23, V23-to-V30 and
' V30-to-V55 converters in one expression, with the innermost call running first. The two inner
' stages never receive a caller object. Only the V30-to-V55 stage handles the caller's destination
' or start index.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports CnvV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports CnvV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports CnvV55 = DRADEVIO.bt.psa.v4.DataConvertV55

Namespace V20toV55.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As Device.Address.CAbbrCollection) As V55.Device.Address.CAbbrCollection

            Return CnvV55.UnityToUnity.V30toV55.Address.CAbbr.CreateCollection(CnvV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(CnvV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' Builds the V23 and V30 lists with CreateCollection. The V55 stage then writes into
        ''' destList from intStartIndex, and this method returns that stage's integer.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Device.Address.CAbbrCollection _
                                , ByRef destList As V55.Device.Address.CAbbrCollection _
                                , ByVal intStartIndex As Integer _
                                ) As Integer

            Return CnvV55.UnityToUnity.V30toV55.Address.CAbbr.MoveCollection(CnvV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(CnvV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr _
                                , ByRef dest As V55.Device.Address.CAbbr _
                                ) As V55.Device.Address.CAbbr

            ' Nothing is passed as the destination to both inner stages, and dest goes only to the
            ' outermost call.
            Return CnvV55.UnityToUnity.V30toV55.Address.CAbbr.ConvertItem(CnvV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(CnvV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
