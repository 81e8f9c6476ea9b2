' Converts v2.3 address abbreviation data to the v5.1 model by chaining two existing converters.
' Each method first turns the v2.3 input into its v3.0 form with the V23toV30 converter. It then
' hands that to the matching V30tov51 converter and returns its result. No state is kept between
' calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23tov51.Address
    '指定されたリストのみ利用できる
    Public Class CAbbr
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim v30TemplateList As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The intermediate list is built with CreateCollection even when moving, so it is a
            ' fresh v3.0 collection. Only the final step writes into destList starting at
            ' intStartIndex, and its integer result is returned unchanged.
            v30TemplateList = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return v4.DataConvertV51.UnityToUnity.V30tov51.Address.CAbbr.MoveCollection(v30TemplateList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr
            Dim v23Obj As v2.DataObjectV23.Device.Address.CAbbr = source
            ' Nothing is passed as the v3.0 destination, so the first stage gets no existing
            ' object to fill. The v3.0 object used is whatever that stage returns.
            Dim v30Dest As v3.DataObjectV30.Device.Address.CAbbr = Nothing
            Dim v30obj As v3.DataObjectV30.Device.Address.CAbbr = v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(v23Obj, v30Dest)

            Return v4.DataConvertV51.UnityToUnity.V30tov51.Address.CAbbr.ConvertItem(v30obj, dest)
        End Function

    End Class


End Namespace
