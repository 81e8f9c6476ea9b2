' Converts address abbreviation data from v2.0 to v3.0 in two hops. Each method first runs the
' V20toV23 converter, then feeds its v2.3 result to the matching V23toV30 converter and returns
' that second result.
Namespace V20toV30.Address

    Public Class CAbbr

#Region "Public Method"

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            Dim v23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection

            'V2.0 =>V2.3
            v23List = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            'V2.3 => v3.0
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(v23List)


        End Function


        ''' <summary>
        ''' Passes destList and intStartIndex straight to the v2.3-to-v3.0 MoveCollection and
        ''' returns its integer. Because destList is ByRef, any reassignment made there reaches the
        ''' caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer

            Dim v23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            v23List = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(v23List, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing

            ' Nothing is passed as the intermediate destination, so v23Data is whatever the first
            ' converter returns. Only the caller's dest reaches the second step.
            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23Data, dest)

        End Function

#End Region

    End Class
End Namespace
