' Converts V421 address abbreviation entries down to the V20 model by chaining three steps: V421
' to V30, V30 to V23, and finally V23 to V20 through DataConvertV23.UnityToUnity. Only the last
' step sees the caller's destination, and the intermediate steps receive no caller object.
Namespace V421toV20.Address
    Public Class CAbbr

#Region "コピー方式"
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = V30toV23.Address.CAbbr.CreateCollection(V421toV30.Address.CAbbr.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(ConvV23)
        End Function

        ''' <summary>
        ''' The whole source list is first converted through V30 and V23 into a V23 collection. Only
        ''' that V23 collection, together with destList and intStartIndex, goes to the V23toV20
        ''' MoveCollection, whose Integer result is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(V421toV30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr, _
                                           ByRef dest As bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr
            ' Nothing is passed as dest to both intermediate conversions, so the caller's dest is
            ' used only by the final V23toV20 step.
            Dim ConvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = V421toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = V30toV23.Address.CAbbr.ConvertItem(ConvV30, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(ConvV23, dest)
        End Function

#End Region

    End Class
End Namespace
